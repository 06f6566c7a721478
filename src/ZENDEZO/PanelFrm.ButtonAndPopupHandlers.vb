' Wires the help and navigation buttons on this panel form and drives its collapsible help split
' panel, lower content panel, hover-triggered toolbar popups, custom tab strip and text-box commit
' logic. WireButtonEvents runs once to attach the shared click handler. OnHelpButtonClick then
' routes each click by button name to an existing menu item or to HelpLauncher. The split panel
' and lower panel each keep a visibility flag (_isHelpVisible, _isPanelVisible), and icons and
' tooltips are rebuilt from that flag on every change. The three popups share one _isDirty gate.
' The tab handlers rely on ActiveTabIndex and the 1-based TabButton1, TabButtonPanel1, spacer and
' LayoutPanel1 arrays staying index-aligned.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class PanelFrm
    Inherits Form

#Region " Fields "

    'Declare the controls created at runtime.








#End Region

    ''' <summary>
    ''' Call once per form instance: AddHandler does not check for duplicates, so a second call
    ''' would make each click run OnHelpButtonClick twice.
    ''' </summary>
    Private Sub WireButtonEvents()

        ' Only direct children of Panel3 and buttons one panel level below them are reached;
        ' buttons inside deeper nesting get no handlers and keep their original image.
        For Each CurrentControl As Control In Panel3.Controls

            If TypeOf CurrentControl Is System.Windows.Forms.Button Then

                With CurrentControl

                    ' When the user clicks on the button, use that button's name property
                    ' to identify which button has been pushed.
                    AddHandler CurrentControl.Click,
                             AddressOf Me.OnHelpButtonClick

                    AddHandler CurrentControl.MouseEnter,
                             AddressOf Me.OnButtonMouseEnter

                End With

                ' Each wired button's existing image is replaced by ImageFactory's light version,
                ' so the designer image is only the source and is not shown as-is.
                Dim TempButton As System.Windows.Forms.Button = CType(CurrentControl, System.Windows.Forms.Button)
                If TempButton.Image IsNot Nothing Then
                    TempButton.Image = ImageFactory.GetLightImage(TempButton.Image, 1.0, True)
                End If

            ElseIf TypeOf CurrentControl Is System.Windows.Forms.Panel Then
                For Each SubControl As Control In CurrentControl.Controls

                    If TypeOf SubControl Is System.Windows.Forms.Button Then

                        With SubControl

                            ' When the user clicks on the button, use that button's name property
                            ' to identify which button has been pushed.
                            AddHandler SubControl.Click,
                                     AddressOf Me.OnHelpButtonClick

                            AddHandler SubControl.MouseEnter,
                                     AddressOf Me.OnButtonMouseEnter

                        End With

                        Dim TempButton As System.Windows.Forms.Button = CType(SubControl, System.Windows.Forms.Button)
                        If TempButton.Image IsNot Nothing Then
                            TempButton.Image = ImageFactory.GetLightImage(TempButton.Image, 1.0, True)
                        End If

                    End If

                Next
            End If
        Next

        ' A nonzero flag on the current procedure entry shows the button; zero hides it. The video
        ' button is hidden only when the help target kind is Home.
        OrangeButton9.Visible = (GlobalSettings.ProcedureEntries(ProcIdNum).ConstRequiresDataHelp <> 0)
        OrangeButton10.Visible = (GlobalSettings.ProcedureEntries(ProcIdNum).ConstRequiresLaunchHelp <> 0)
        GetButtonOrange01().Visible = (GlobalSettings.ProcedureEntries(ProcIdNum).HelpTargetKind <> HelpMenuHandlers.HelpTarget.Home)

    End Sub

    ''' <summary>
    ''' Every button wired in WireButtonEvents lands here, and nothing happens unless UseDpiScaling
    ''' is True. Otherwise the click is forwarded by triggering the matching menu item, so menu and
    ''' button share one code path.
    ''' </summary>
    Private Sub OnHelpButtonClick(ByVal sender As System.Object,
     ByVal e As System.EventArgs)

        'Find out what Button was pushed.
        If UseDpiScaling Then

            ' Buttons are matched by Name string, so two buttons with the same Name would both
            ' take the first matching Case.
            Select Case DirectCast(sender, Button).Name

                Case OrangeButton11.Name
                    Menu_Help_ThisProc.PerformClick()

                ' OrangeButton4 and the first orange button both start the guided walkthrough.
                Case GetOrangeButton1().Name,
                     OrangeButton4.Name
                    Menu_Help_GuideMe_Start.PerformClick()

                Case GetOrangeButton2().Name
                    Menu_Help_GuideMe_Forward.PerformClick()

                Case GetOrangeButton3().Name
                    Menu_Help_GuideMe_Backward.PerformClick()

                ' These two open help pages directly for ProcIdNum instead of going through a menu
                ' item: OrangeButton10 opens the Dated page and OrangeButton9 the Timed page.
                Case OrangeButton10.Name
                    HelpLauncher.OpenHelpForEntry(ProcIdNum, HelpLauncher.HelpPageKind.Dated)
                    Exit Select

                Case OrangeButton9.Name
                    HelpLauncher.OpenHelpForEntry(ProcIdNum, HelpLauncher.HelpPageKind.Timed)
                    Exit Select

                Case OrangeButton8.Name
                    Menu_Help_LoadExample.PerformClick()

                Case ButtonOrange03.Name
                    ' Unlike the others, this acts on the menu of the form AppHost reports as
                    ' active, which need not be this form.
                    AppHost.ActiveDataFactory.GetActiveForm().Menu_File_OpenExample.PerformClick()

                Case GetButtonOrange01().Name
                    Menu_Help_Videos_ThisProcVideo.PerformClick()

                Case OrangeButton7.Name
                    MenuItem01.PerformClick()

                Case ButtonOrange02.Name
                    MenuItem05.PerformClick()

                Case OrangeButton6.Name
                    MenuItem02.PerformClick()

                Case OrangeButton5.Name
                    Menu_Help_MoreHelp_QuickStart.PerformClick()

            End Select

            ' Focus returns to the button panel after any handled click, including names with no
            ' matching Case.
            Panel3.Focus()
        End If

    End Sub

    Private Sub OnButtonMouseEnter(ByVal sender As System.Object,
     ByVal e As System.EventArgs)

    End Sub

    Private Sub HighlightHeaderOnEnter(ByVal sender As System.Object,
     ByVal e As System.EventArgs) Handles Btn_HelpCenterShow.MouseEnter

        SetHeaderHighlight(True)

    End Sub

    Private Sub UnhighlightHeaderOnLeave(ByVal sender As System.Object,
     ByVal e As System.EventArgs) Handles Btn_HelpCenterShow.MouseLeave

        SetHeaderHighlight(False)

    End Sub

    ''' <summary>
    ''' Only a left click toggles the help split panel; other mouse buttons are ignored.
    ''' </summary>
    Private Sub OnToggleMouseClick(ByVal sender As System.Object,
     ByVal e As MouseEventArgs) Handles Btn_HelpCenterShow.MouseClick

        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            ToggleSplitPanel()
        End If

    End Sub

    Private Sub OnToggleKeyDown(ByVal sender As System.Object,
     ByVal e As KeyEventArgs) Handles Btn_HelpCenterShow.KeyDown

        ' Space or Return is turned into a synthetic one-click left-button event, so keyboard
        ' users get the same toggle path as a mouse click.
        If e.KeyData = Keys.Space Or e.KeyData = Keys.Return Then
            Me.OnToggleMouseClick(sender, New MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
        End If

    End Sub

    ''' <summary>
    ''' _isDirty is shared by all three popups. Entering any popup control re-arms it, and the first
    ''' GetWindowReady after that consumes it. So each re-arm shows at most one popup, and repeated
    ''' GetWindowReady events show nothing further.
    ''' </summary>
    Private Sub ShowFirstPopup(ByVal sender As System.Object,
     ByVal e As System.EventArgs) Handles CustomPopup36.GetWindowReady

        If _isDirty Then
            _isDirty = False

            ' A new ToolbarPopupFrm is built for each display; the state argument (This, Action or
            ' More) is the only difference between the three handlers.
            Dim tPopup As New ToolbarPopupFrm(ToolbarPopupFrm.PopupState.This, Me)
            GetCustomPopup36().ShowPopup(Me, tPopup)
        End If

    End Sub

    Private Sub ResetFirstPopupGate(ByVal sender As System.Object,
     ByVal e As System.EventArgs) Handles CustomPopup36.MouseEnter

        _isDirty = True

    End Sub

    Private Sub ShowSecondPopup(ByVal sender As System.Object,
     ByVal e As System.EventArgs) Handles CustomPopup38.GetWindowReady

        If _isDirty Then
            _isDirty = False

            Dim tPopup As New ToolbarPopupFrm(ToolbarPopupFrm.PopupState.Action, Me)
            GetCustomPopup38().ShowPopup(Me, tPopup)
        End If

    End Sub

    Private Sub ResetSecondPopupGate(ByVal sender As System.Object,
     ByVal e As System.EventArgs) Handles CustomPopup38.MouseEnter

        _isDirty = True

    End Sub

    Private Sub ShowThirdPopup(ByVal sender As System.Object,
     ByVal e As System.EventArgs) Handles CustomPopup40.GetWindowReady

        If _isDirty Then
            _isDirty = False

            Dim tPopup As New ToolbarPopupFrm(ToolbarPopupFrm.PopupState.More, Me)
            CustomPopup40.ShowPopup(Me, tPopup)
        End If

    End Sub

    Private Sub ResetThirdPopupGate(ByVal sender As System.Object,
     ByVal e As System.EventArgs) Handles CustomPopup40.MouseEnter

        _isDirty = True

    End Sub

    ''' <summary>
    ''' Runs only when UseDpiScaling is True and the project license is Test. It maps the checkbox
    ''' to MaxFontCount (checked gives 1, unchecked gives 0) and stores that number as a string
    ''' through ImageFactory.SetAppSetting.
    ''' </summary>
    Private Sub OnLicenseOptionChanged(ByVal sender As System.Object,
     ByVal e As System.EventArgs) Handles CheckBox_Documentation.CheckedChanged

        If UseDpiScaling Then
            If GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test Then
                If DocumentationCheckBox.Checked Then
                    GlobalSettings.MaxFontCount = 1
                Else
                    GlobalSettings.MaxFontCount = 0
                End If

                ImageFactory.SetAppSetting(ImageFactory.GridArea.Default2,
                 StringTable.ReadString(47435),
                 StringTable.ReadString(292994),
                 CStr(GlobalSettings.MaxFontCount),
                 True)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Flips the help split panel based on _isHelpVisible: visible becomes hidden and hidden
    ''' becomes visible.
    ''' </summary>
    Private Sub ToggleSplitPanel()

        If _isHelpVisible Then
            SetSplitPanelState(False)
        Else
            SetSplitPanelState(True)
        End If

    End Sub

    ''' <summary>
    ''' True shows Panel1 and gives the split container a tab stop; False collapses Panel1.
    ''' _isHelpVisible and the menu check mark always match the argument afterwards.
    ''' </summary>
    Private Sub SetSplitPanelState(bCollapse As Boolean)

        GetSplitContainer1().Panel1Collapsed = Not bCollapse
        GetSplitContainer1().TabStop = bCollapse
        _isHelpVisible = bCollapse

        MenuItem04.Checked = bCollapse
        ' The icon variant depends on UseDpiScaling: light images when it is True, dark when
        ' False. It shows Collapse while the panel is open and Expand while it is closed.
        If bCollapse Then
            If UseDpiScaling Then
                GetButton1().Image = ImageFactory.GetLightImage(ImageResources.Panel_Collapse_Light, 1, True)
            Else
                GetButton1().Image = ImageFactory.GetLightImage(ImageResources.Panel_Collapse_Dark, 1, True)
            End If
            ' Header heights come from ImageFactory.Get. Panel9 sits Get(6) shorter than the
            ' header when open and Get(5) taller when closed.
            GetCurvedPanel4().Height = ImageFactory.Get(37)
            Panel9.Height = GetCurvedPanel4().Height - ImageFactory.Get(6)
        Else
            If UseDpiScaling Then
                GetButton1().Image = ImageFactory.GetLightImage(ImageResources.Panel_Expand_Light, 1, True)
            Else
                GetButton1().Image = ImageFactory.GetLightImage(ImageResources.Panel_Expand_Dark, 1, True)
            End If
            GetCurvedPanel4().Height = ImageFactory.Get(32)
            Panel9.Height = GetCurvedPanel4().Height + ImageFactory.Get(5)
        End If

        Dim tip As ToolTip = GetToolTip2()
        Dim tipControl As Control = GetButton1()
        ' The tooltip resource key is "45" when open and "44" when closed.
        ToolTipHelper.SetResourceImageWithToolTip(tip, tipControl, CStr(If(bCollapse, 45, 44)))
        ' Btn_HelpCenterShow is declared with Handles clauses, so assigning it rebinds its
        ' MouseEnter, MouseLeave, MouseClick and KeyDown handlers to whatever control GetButton1
        ' returned.
        Btn_HelpCenterShow = CType(tipControl, ButtonNC)
        SetToolTip4(tip)

    End Sub

    ''' <summary>
    ''' Hover styling for the help header: True gives white text, a dark gray panel and light icons;
    ''' False restores navy text RGB(27,63,112), a Gainsboro panel and dark icons. The icon still
    ''' follows _isHelpVisible so it agrees with SetSplitPanelState.
    ''' </summary>
    Private Sub SetHeaderHighlight(bHighlight As Boolean)

        With GetButton1()
            If bHighlight Then
                .ForeColor = Color.White
                GetCurvedPanel4().BackColor = Color.DarkGray
                GetCurvedPanel4().BackColor2 = Color.DarkGray
                If _isHelpVisible Then
                    .Image = ImageFactory.GetLightImage(ImageResources.Panel_Collapse_Light, 1, True)
                Else
                    .Image = ImageFactory.GetLightImage(ImageResources.Panel_Expand_Light, 1, True)
                End If
            Else
                .ForeColor = Color.FromArgb(27, 63, 112)
                GetCurvedPanel4().BackColor = Color.Gainsboro
                GetCurvedPanel4().BackColor2 = Color.Gainsboro
                If _isHelpVisible Then
                    .Image = ImageFactory.GetLightImage(ImageResources.Panel_Collapse_Dark, 1, True)
                Else
                    .Image = ImageFactory.GetLightImage(ImageResources.Panel_Expand_Dark, 1, True)
                End If
            End If
        End With

    End Sub

    ''' <summary>
    ''' Same toggle pattern as ToggleSplitPanel, driven by _isPanelVisible.
    ''' </summary>
    Private Sub ToggleLowerPanel()

        If _isPanelVisible Then
            SetLowerPanelState(False)
        Else
            SetLowerPanelState(True)
        End If

    End Sub

    ''' <summary>
    ''' Shows or hides the content panel and keeps _isPanelVisible and the menu check mark in step.
    ''' Panel styling is reapplied only when showing.
    ''' </summary>
    Private Sub SetLowerPanelState(bVisible As Boolean)

        GetContentPanel().Visible = bVisible
        _isPanelVisible = bVisible
        MenuItemFourth.Checked = bVisible

        Dim contentPanel As Panel
        If bVisible Then
            contentPanel = GetContentPanel()
            ImageFactory.ApplyPanelStyle(contentPanel)
            ' The styled panel is stored back through SetContentPanel as a PanelNC, so the stored
            ' control must actually be of that type or the cast throws.
            SetContentPanel(CType(contentPanel, PanelNC))
            GetOrangeButton15().Image = ImageFactory.GetLightImage(ImageResources.Panel_Collapse_Dark, 1, True)
        Else
            GetOrangeButton15().Image = ImageFactory.GetLightImage(ImageResources.Panel_Expand_Dark, 1, True)
        End If

        Dim tip As ToolTip = GetToolTip2()
        Dim tipControl As Control = GetOrangeButton15()
        ToolTipHelper.SetResourceImageWithToolTip(tip, tipControl, If(bVisible, StringTable.ReadString(279826), StringTable.ReadString(279791)))
        ' The control returned by GetOrangeButton15 is written back into OrangeButton15 after the
        ' tooltip is set.
        OrangeButton15 = CType(tipControl, ButtonOrange)
        SetToolTip4(tip)

    End Sub

    ''' <summary>
    ''' sender must be an element of TabButton1; Array.IndexOf gives its 1-based position, and a
    ''' different object would give -1 and fail on the array index.
    ''' </summary>
    Public Sub TabButton_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)

        ' This is executed when the user clicks on one of the Tab controls.
        ' If a new tab has been selected then reset the top-most tab control and then
        ' set the newly selected tab control to be the top-most.
        If e.Button = System.Windows.Forms.MouseButtons.Left Then

            'Has the activetab been changed?
            Dim ClickedTabIndex As Integer = Array.IndexOf(TabButton1, sender)

            ' Cleared on every left click, so UnderlineActiveTabOnEnter stops underlining until
            ' _layoutChanged is set again.
            _layoutChanged = False

            If ClickedTabIndex <> ActiveTabIndex Then

                ' An index of 0 means no tab is active yet, so there is no previous tab to restyle
                ' on the first selection.
                If ActiveTabIndex > 0 Then

                    TabButton1(ActiveTabIndex).TabStop = False

                    ' Tab settings
                    Dim OldFont As Font = TabButton1(ActiveTabIndex).Font
                    TabButton1(ActiveTabIndex).Font = New Font(GetRightCurvedPanel().Font, FontStyle.Regular)
                    ' The previous Font is disposed only after the replacement is assigned,
                    ' releasing its GDI handle without leaving the button with a disposed font.
                    OldFont.Dispose()

                    '' Tab Panel Settings
                    TabButtonPanel1(ActiveTabIndex).BackColor = Color.Transparent
                    TabButtonPanel1(ActiveTabIndex).BackColor2 = Color.Transparent
                    TabButtonPanel1(ActiveTabIndex).BorderStyle = BorderStyle.None

                    TabSpacerSilverInside1(ActiveTabIndex).BackColor = GetBottomCurvedPanel().BackColor
                    TabSpacerSilverInside1(ActiveTabIndex).Refresh()

                    TabSpacerWhite1(ActiveTabIndex).Refresh()
                    TabSpacerSilver1(ActiveTabIndex).Visible = False
                    TabSpacerWhite1(ActiveTabIndex).Visible = False

                    TabButtonPanel1(ActiveTabIndex).Refresh()

                End If

                TabButton1(ClickedTabIndex).TabStop = True

                ' Selected Tab button SETTINGS
                TabButton1(ClickedTabIndex).Font = New Font(GetRightCurvedPanel().Font, FontStyle.Bold)

                'Selected Tab Panel Settings
                TabButtonPanel1(ClickedTabIndex).BackColor = Color.White
                TabButtonPanel1(ClickedTabIndex).BackColor2 = Color.White
                TabButtonPanel1(ClickedTabIndex).BorderStyle = BorderStyle.FixedSingle

                TabSpacerSilverInside1(ClickedTabIndex).BackColor = Color.White
                TabSpacerSilverInside1(ClickedTabIndex).Refresh()

                TabSpacerWhite1(ClickedTabIndex).Refresh()
                TabSpacerSilver1(ClickedTabIndex).Visible = True
                TabSpacerWhite1(ClickedTabIndex).Visible = True

                TabButtonPanel1(ClickedTabIndex).Refresh()

                ' Change the available running dialog's layout to match the clicked tab.
                ActiveTabIndex = ClickedTabIndex
                ' The clicked tab button becomes _buttonDefault.
                _buttonDefault = TabButton1(ClickedTabIndex)

                ' Only the clicked tab's layout panel stays enabled and in front; the loop below
                ' disables the other tabs' panels (indices 1 through NumTabs). For example, with
                ' NumTabs = 3 and tab 2 clicked, panels 1 and 3 end up disabled.
                LayoutPanel1(ClickedTabIndex).Enabled = True

                LayoutPanel1(ClickedTabIndex).BringToFront()
                LayoutPanel1(ClickedTabIndex).Focus()

                ' Change the on-board label to be the text of the clicked tab.
                TitleLabel.Text = TabButton1(ClickedTabIndex).Text

                Dim ctr As Integer
                For ctr = 1 To NumTabs

                    If ctr = ClickedTabIndex Then
                        ' Do nothing
                    Else
                        LayoutPanel1(ctr).Enabled = False

                    End If

                Next ctr

            End If

            ' Pending window messages are processed here, including after a click on the
            ' already-active tab, so the refreshed tab visuals paint immediately.
            Application.DoEvents()

        End If

    End Sub

    ''' <summary>
    ''' Hover preview for inactive tabs only: a WhiteSmoke panel, a border and the silver spacer.
    ''' OnTabButtonLeave undoes exactly these four settings.
    ''' </summary>
    Private Sub OnTabButtonEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' This is executed when the user rolls the mouse over one of the Tab controls.

        Dim MouseOverIndex As Integer = Array.IndexOf(TabButton1, sender)

        If MouseOverIndex <> ActiveTabIndex Then
            Me.TabButtonPanel1(MouseOverIndex).BackColor = Color.WhiteSmoke
            Me.TabButtonPanel1(MouseOverIndex).BorderStyle = BorderStyle.FixedSingle
            Me.TabSpacerSilver1(MouseOverIndex).Visible = True
            Me.TabSpacerSilverInside1(MouseOverIndex).BackColor = Color.WhiteSmoke
        End If

    End Sub

    Private Sub OnTabButtonLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' This is executed when the user rolls the mouse off one of the Tab controls.

        Dim MouseOverIndex As Integer = Array.IndexOf(TabButton1, sender)

        If MouseOverIndex <> ActiveTabIndex Then
            Me.TabButtonPanel1(MouseOverIndex).BackColor = Color.Transparent
            Me.TabButtonPanel1(MouseOverIndex).BorderStyle = BorderStyle.None
            Me.TabSpacerSilver1(MouseOverIndex).Visible = False
            Me.TabSpacerSilverInside1(MouseOverIndex).BackColor = Color.Transparent
        End If

    End Sub

    ''' <summary>
    ''' Underlines the active tab's bold font only while _layoutChanged is True.
    ''' BoldActiveTabOnLeave resets it to plain bold either way, disposing the replaced font each
    ''' time.
    ''' </summary>
    Private Sub UnderlineActiveTabOnEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim MouseOverIndex As Integer = Array.IndexOf(TabButton1, sender)

        If _layoutChanged Then
            Dim OldFont As Font = TabButton1(ActiveTabIndex).Font
            TabButton1(ActiveTabIndex).Font = New Font(OldFont, FontStyle.Underline Or FontStyle.Bold)
            OldFont.Dispose()
        End If

    End Sub

    Private Sub BoldActiveTabOnLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim OldFont As Font = TabButton1(ActiveTabIndex).Font
        TabButton1(ActiveTabIndex).Font = New Font(OldFont, FontStyle.Bold)
        OldFont.Dispose()

    End Sub

    ''' <summary>
    ''' _offsetX works as a re-entry guard here: while it is 1, nested Leave events raised by
    ''' rewriting Text skip the cleanup and commit block.
    ''' </summary>
    Private Sub OnTextBoxLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim TextBoxIndex As Integer = Array.IndexOf(Textbox1, sender)

        If _offsetX = 0 Then
            _offsetX = 1

            Dim TextToCheck As String = Textbox1(TextBoxIndex).Text
            ' For single-line boxes (AcceptsReturn False), every occurrence of two string-table
            ' entries is stripped before the text is written back.
            If Not Textbox1(TextBoxIndex).AcceptsReturn Then
                ListSamples.RemoveAllOccurrences(TextToCheck, StringTable.ReadString(280206))
                ListSamples.RemoveAllOccurrences(TextToCheck, StringTable.ReadString(293051))
            End If
            Textbox1(TextBoxIndex).Text = TextToCheck
            _offsetX = 0

            ' The cleaned text is committed to slot 0 of the matching PanelObjects entry.
            ' Dependent handling through RangeSolver runs only if that object has children and the
            ' box is enabled.
            PanelObjects(TextBoxIndex).V(0) = Textbox1(TextBoxIndex).Text
            If PanelObjects(TextBoxIndex).NChild > 0 Then
                If Textbox1(TextBoxIndex).Enabled Then RangeSolver.HandlePanelAction(4, TextBoxIndex, PanelObjects, Me)
            End If
        End If

        ' Result refresh depends on the procedure id and runs on every Leave, even when the guard
        ' skipped the commit. Ids 332 and 335 to 338 update labels, and 339 and 349 to 351 refresh
        ' results.
        Select Case ProcIdNum
            Case 332, 335, 336, 337, 338
                UpdateResultLabels()
            Case 339, 349, 350, 351
                RefreshResults()
        End Select

    End Sub

End Class
End Namespace
