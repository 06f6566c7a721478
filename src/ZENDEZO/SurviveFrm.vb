' Sets up and tears down a form: on first load it sizes and styles itself, marks procedure entry
' 139 as selected in the shared settings, and records the starting splitter distance as an upper
' limit; on close it saves the form size and clears that selection. Resizing and moving the
' splitter both re-apply panel collapse using _activeTabIndex and refit NcTabControl to the padded
' inner area of NcPanelThree. Two buttons open the "Survival" help topic and add entry 139 to the
' shared favorites buffer.
Imports RENLEVO1.WindowsUtility
Imports RENLEVO1
Imports RENLEVO1.Math__
Imports RENLEVO1.InOutPanel
Imports RENLEVO1.StringHelpProc
Imports RENLEVO1.DataMemory
Imports RENLEVO1.frmWordMemory
Imports RENLEVO1.General_Procedures
Imports RENLEVO1.SessionInfo


Namespace ZENDEZO
Partial Public NotInheritable Class SurviveFrm
    Inherits System.Windows.Forms.Form

#Region "FORM_LOAD & CLOSE"

    Private Sub SurviveFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' One-time setup, so that a repeated Load does not redo it; _isLoaded is set at the end of
        ' this block and also enables the SplitterMoved handler.
        If Not _isLoaded Then

            If Reporting.GlobalSettings.CurrentUserInfo.IsScaled Then
                Reporting.ImageFactory.MaximizeForm(Me, True)
            End If

            Btn_AddtoFav.Image = Reporting.ImageFactory.ReduceImage(Reporting.ImageResources.Procs_Favorites_Add, 0.9, True)


            Reporting.ImageFactory.SetTabHelpTxt(Me, 762, 815, 539, 815, NcTabControl.SelectedIndex, 0)
            Tab_Selected()
            CreateTextBoxArray()

            Reporting.StyleMapper.AttachHoverHandlers(Me, Reporting.StyleMapper.ControlPosition.Primary)
            Reporting.ToolTipHelper.SetToolTip(ToolTipNC1, Me)


            ' Entry 139 is set to 1 here and back to 0 in FormClosed, and each change is followed
            ' by ResetSelection so the outline reflects it.
            Reporting.GlobalSettings.ProcedureEntries(139).Selected = 1
            Reporting.OutlineUpdater.ResetSelection()

            '-----------------------------------
            _selectedIndex = Reporting.ImageFactory.ucw(MainSplitContainer.SplitterDistance)
            ' The scaled starting distance is kept in _selectedIndex as the largest distance
            ' SplitterMoved allows, and _activeTabIndex begins at that same value.
            _activeTabIndex = _selectedIndex

            MainSplitContainer.SplitterDistance = _selectedIndex

            MainSplitContainer.IsSplitterFixed = False
            _lastSelectedRow = Me.Height

            NcTabControl.MinimumSize = New System.Drawing.Size(Reporting.ImageFactory.ucw(498), Reporting.ImageFactory.[Get](680))
            NcTabControl.Dock = System.Windows.Forms.DockStyle.None
            ' Docking is turned off above, so the height is set by hand to fit inside the panel's
            ' padding; for example, a panel 700 high with 10 top and 10 bottom padding gives 680.
            NcTabControl.Height = NcPanelThree.Height - NcPanelThree.Padding.Top - NcPanelThree.Padding.Bottom

            _isLoaded = True

        End If

        ' Set on every Load, not only the first, and cleared again in FormClosing.
        _isModified = True

    End Sub

    Private Sub SurviveFrm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' The size is recorded before the form closes, together with the tab selected at that
        ' moment.
        Reporting.ImageFactory.UcwHeightWidthRecord(Me, NcTabControl.SelectedIndex)

        _isModified = False

    End Sub

    Private Sub SurviveFrm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Reporting.GlobalSettings.ProcedureEntries(139).Selected = 0
        Reporting.OutlineUpdater.ResetSelection()

    End Sub

    Private Sub SurviveFrm_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize

        Dim mainSplit As System.Windows.Forms.SplitContainer = MainSplitContainer
        Reporting.ChartHelpers.SetSplitPanelCollapse(_activeTabIndex, mainSplit)
        MainSplitContainer = mainSplit

        NcTabControl.Height = NcPanelThree.Height - NcPanelThree.Padding.Top - NcPanelThree.Padding.Bottom
        NcTabControl.Width = NcPanelThree.Width - NcPanelThree.Padding.Left - NcPanelThree.Padding.Right
        NcTabControl.Refresh()

    End Sub

#End Region

#Region "HELP MENU"

    'HELP MENU
    Private Sub Btn_Help_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Help.Click


        Reporting.HelpLauncher.OpenHelpTopic("Survival", 0)

    End Sub

#End Region

#Region "FAVORITE MENU"

    Private Sub Btn_AddtoFav_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_AddtoFav.Click

        Dim I As Integer
        Dim myTag As Integer

        myTag = 0

        ' The search starts at 1 because slot 0 holds the entry count, which is raised below.
        For I = 1 To Reporting.GlobalSettings.SingleIndexBuffer.Length - 1
            If (139) = Reporting.GlobalSettings.SingleIndexBuffer(I) Then
                myTag = 1
                Exit For
            End If
        Next I

        If myTag = 0 Then
            ' Grows the buffer by one slot; for example, length 4 (count 3) becomes 5, 139 goes
            ' into index 4, and slot 0 becomes 4.
            ReDim Preserve Reporting.GlobalSettings.SingleIndexBuffer(Reporting.GlobalSettings.SingleIndexBuffer.Length)
            Reporting.GlobalSettings.SingleIndexBuffer(Reporting.GlobalSettings.SingleIndexBuffer.Length - 1) = 139
            Reporting.GlobalSettings.SingleIndexBuffer(0) = Reporting.GlobalSettings.SingleIndexBuffer(0) + 1

            ' The outline is reloaded only when an entry was added, so a repeated click leaves the
            ' buffer unchanged.
            Reporting.OutlineUpdater.LoadOutline()
        End If

    End Sub

#End Region


#Region "EXPAND COLLAPSE TAB SECTION"

    Private Sub HeadingLineTopPanel1_CollapsToTopButt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NcButton.Click

        Me.Close()

    End Sub

#End Region

#Region " GEN_UCW_EVENTS "

    Private Sub SplitContainer1_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles MainSplitContainer.SplitterMoved

        ' Splitter events raised before load finishes are ignored, because _selectedIndex has not
        ' yet been set.
        If _isLoaded Then

            ' Clamps the splitter to its load-time distance; for example, with 300 recorded, a
            ' drag to 350 snaps back to 300, while 250 is kept.
            If MainSplitContainer.SplitterDistance > _selectedIndex Then
                MainSplitContainer.SplitterDistance = _selectedIndex
            End If

            _activeTabIndex = MainSplitContainer.SplitterDistance

            Dim mainSplit As System.Windows.Forms.SplitContainer = MainSplitContainer
            Reporting.ChartHelpers.SetSplitPanelCollapse(_activeTabIndex, mainSplit)
            MainSplitContainer = mainSplit

            ' Only the width is refitted here, because the height is set on load and on resize.
            NcTabControl.Width = NcPanelThree.Width - NcPanelThree.Padding.Left - NcPanelThree.Padding.Right
            NcTabControl.Refresh()

        End If

    End Sub

#End Region

End Class
End Namespace
