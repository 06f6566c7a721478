' Sets up a stack of orange tab buttons that choose which child panel of BlueBorderPanelSecondary
' is active, fills button captions and tab labels from the string table, and handles a toggle
' button that collapses or expands panels. Controls are matched to their captions and panels by
' the integer that SeriesModule.ParseIntegerField returns for each control's Name, so control
' names and array indexes must agree. SelectButton and ProcessCmdKey both dereference
' _selectedTabButton, so it must be set before either runs. Several handlers pass controls to
' ChartHelpers and then store the locals back into the form's own properties.
#Region " Imports "
Imports RenlevoControls
Imports Reporting
#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class MosaicPlotFrm
    Inherits System.Windows.Forms.Form

#Region "Class Wide RegisterBasePanel"
#End Region


#Region "Private Methods"

    ''' <summary>
    ''' Sizes both caption arrays to _selectionState + 1 elements, indexes 0 to 11, and never fills
    ''' index 0. A control whose name parses to 0 therefore gets Nothing, and one that parses above
    ''' 11 raises IndexOutOfRangeException.
    ''' </summary>
    Private Sub InitializeTexts()
        _selectionState = 11

        ' _valueList supplies captions for the buttons in NcPanelPrimary. Index 1 comes from
        ' _axisTitleTop rather than the string table.
        ReDim _valueList(_selectionState)
        _valueList(1) = _axisTitleTop
        _valueList(2) = StringTable.ReadString(26614)
        _valueList(3) = StringTable.ReadString(16507)
        _valueList(4) = StringTable.ReadString(24508)
        _valueList(5) = StringTable.ReadString(71307)
        _valueList(6) = StringTable.ReadString(20183)
        _valueList(7) = StringTable.ReadString(6839)
        _valueList(8) = StringTable.ReadString(40772)
        _valueList(9) = StringTable.ReadString(64214)
        _valueList(10) = StringTable.ReadString(83294)
        _valueList(11) = StringTable.ReadString(64243)

        ' _itemNames supplies PanelLabelTop texts. Indexes 1 to 7 match _valueList, while 8 to 11
        ' read different string table entries.
        ReDim _itemNames(_selectionState)
        _itemNames(1) = _axisTitleTop
        _itemNames(2) = StringTable.ReadString(26614)
        _itemNames(3) = StringTable.ReadString(16507)
        _itemNames(4) = StringTable.ReadString(24508)
        _itemNames(5) = StringTable.ReadString(71307)
        _itemNames(6) = StringTable.ReadString(20183)
        _itemNames(7) = StringTable.ReadString(6839)
        _itemNames(8) = StringTable.ReadString(64402)
        _itemNames(9) = StringTable.ReadString(64516)
        _itemNames(10) = StringTable.ReadString(64310)
        _itemNames(11) = StringTable.ReadString(64581)

        ' Each Button's parsed name picks its caption, so a button whose name parses to 4 shows
        ' _valueList(4).
        For Each ctrl As Control In NcPanelPrimary.Controls
            If TypeOf ctrl Is Button Then
                Dim i As Integer = SeriesModule.ParseIntegerField(ctrl.Name)
                ctrl.Text = _valueList(i)
            End If
        Next

        ' Only direct children of each tab page are examined, so labels nested inside other
        ' containers keep their text.
        For Each myTab As TabPage In MainTabControl.TabPages
            For Each ctrl As Control In myTab.Controls
                If TypeOf ctrl Is PanelLabelTop Then
                    Dim i As Integer = SeriesModule.ParseIntegerField(ctrl.Name)
                    CType(ctrl, PanelLabelTop).LabelText = _itemNames(i)
                End If
            Next
        Next

    End Sub


#End Region

#Region "Button Set for Navigation"


    ''' <summary>
    ''' Removes the fourth tab page from the tab control. It stays reachable through _activeTabPage
    ''' and through _extraItems, where it is stored with tabPage12's name.
    ''' </summary>
    Private Sub HideExtraTab()
        _activeTabPage = GetTabControl().TabPages(3)
        _extraItems.Add(_activeTabPage, tabPage12.Name)
        GetTabControl().Controls.Remove(_activeTabPage)
    End Sub

    ''' <summary>
    ''' Only a left-button press acts, and clicking the button that is already selected exits
    ''' without change. TabStop moves to the new button so Tab lands only on the selected one.
    ''' </summary>
    Private Sub SelectButton(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim bOrange As ButtonOrange = CType(sender, ButtonOrange)
            If bOrange Is _selectedTabButton Then Exit Sub
            _selectedTabButton.IsSelected = False
            _selectedTabButton.TabStop = False
            bOrange.TabStop = True

            bOrange.IsSelected = True
            _selectedTabButton = bOrange
            Dim i As Integer = SeriesModule.ParseIntegerField(_selectedTabButton.Name)

            ' The first loop enables the single panel whose parsed name equals the button's number
            ' and brings it to the front, then stops at that match. The second loop disables every
            ' other panel. If no panel matches, all of them end up disabled.
            For Each myPanel As Control In BlueBorderPanelSecondary.Controls
                Dim n As Integer = SeriesModule.ParseIntegerField(myPanel.Name)
                If i = n Then
                    myPanel.Enabled = True
                    myPanel.BringToFront()
                    Exit For
                End If
            Next

            For Each myPanel As Control In BlueBorderPanelSecondary.Controls
                Dim n As Integer = SeriesModule.ParseIntegerField(myPanel.Name)
                If Not (i = n) Then myPanel.Enabled = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' Up and Down are handled only while the selected orange button has focus. They pick the first
    ''' visible ButtonOrange whose facing edge lies within CenterLine.Height of the selected one.
    ''' For example, with the selected Top at 100 and CenterLine.Height at 10, Up picks a button
    ''' whose Bottom is between 90 and 100.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        Dim didProcess As Boolean = False

        If (keyData = Windows.Forms.Keys.Up Or keyData = Windows.Forms.Keys.Down) Then
            If _selectedTabButton.Focused Then
                Select Case keyData
                    Case Keys.Up
                        For Each ctrl As Control In NcPanelPrimary.Controls
                            If Not (ctrl Is _selectedTabButton) And ctrl.Visible Then
                                If TypeOf ctrl Is ButtonOrange Then
                                    If ctrl.Bottom <= _selectedTabButton.Top And _
                                       ctrl.Bottom >= (_selectedTabButton.Top - CenterLine.Height) Then
                                        ' Sends a synthetic left click so the same panel switching
                                        ' runs as for the mouse. The Focus result is discarded.
                                        SelectButton(ctrl, New System.Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
                                        Dim mtmp10 As Boolean = ctrl.Focus()
                                        Exit For
                                    End If
                                End If
                            End If
                        Next

                    Case Keys.Down
                        For Each ctrl As Control In NcPanelPrimary.Controls
                            If Not (ctrl Is _selectedTabButton) And ctrl.Visible Then
                                If TypeOf ctrl Is ButtonOrange Then
                                    If ctrl.Top >= _selectedTabButton.Bottom And _
                                       ctrl.Top <= (_selectedTabButton.Bottom + CenterLine.Height) Then
                                        SelectButton(ctrl, New System.Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
                                        Dim m10 As Boolean = ctrl.Focus()
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                End Select
                ' The arrow key is consumed even when no neighbouring button was found, so it
                ' never reaches the base handler while the selected button has focus.
                didProcess = True
            End If
        ElseIf (keyData = Windows.Forms.Keys.Tab And GetFirstButton().Focused) Then
            If GlobalSettings.PlotWidth = 0 Then
                Dim md As Boolean = NcButtonSecondary.Focus()
                didProcess = True
            End If
        End If

        ' Keys not handled above go to the base implementation, so standard form key handling
        ' still works.
        If Not didProcess Then
            didProcess = MyBase.ProcessCmdKey(msg, keyData)
        End If

        Return didProcess
    End Function
#End Region

#Region "Set Run Button"
    ''' <summary>
    ''' Runs on MouseEnter rather than on click, applying the toggle style with True. The MouseLeave
    ''' handler below applies it with False.
    ''' </summary>
    Private Sub OnSelectAllClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirstButton.MouseEnter
        Dim state As Boolean
        state = True

        Dim firstButton As Button = GetFirstButton()
        Call ChartHelpers.ApplyToggleButtonStyle( _
                                            state, _
                                            firstButton)
        SetFirstButton(CType(firstButton, ButtonNC))
    End Sub

    Private Sub OnClearAllClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirstButton.MouseLeave
        Dim state As Boolean
        state = False

        Dim firstButton As Button = GetFirstButton()
        Call ChartHelpers.ApplyToggleButtonStyle( _
                                             state, _
                                             firstButton)
        SetFirstButton(CType(firstButton, ButtonNC))
    End Sub
#End Region

#Region "Show /HideDisplayButton"
    ''' <summary>
    ''' PlotWidth equal to 0 is passed as the unlocked flag. The helper's controls are then written
    ''' back, and each cast requires the matching NC control type.
    ''' </summary>
    Private Sub OnPanelClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FirstButton.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim isUnlocked As Boolean = (GlobalSettings.PlotWidth = 0)
            Dim toggleButton As Button = GetFirstButton()
            Dim curvedPanel As Panel = Me.CurvedPanel
            Dim fifthPanel As Panel = Me.FifthPanel
            Dim splitter As SplitContainer = GetSplitContainer()
            Call ChartHelpers.TogglePanelCollapse( _
                                                  isUnlocked, _
                                                  toggleButton, _
                                                  curvedPanel, _
                                                  fifthPanel, _
                                                  splitter)
            SplitContainer = splitter
            FifthPanel = CType(fifthPanel, PanelNC)
            CurvedPanel = CType(curvedPanel, PanelCurvedNC)
            SetFirstButton(CType(toggleButton, ButtonNC))
        End If

    End Sub

    ''' <summary>
    ''' KeyData is compared exactly, so Space or Enter with a modifier such as Shift does not match.
    ''' A match replays the mouse-down path so keyboard and mouse toggle alike.
    ''' </summary>
    Private Overloads Sub OnKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FirstButton.KeyDown
        If e.KeyData = Keys.Space Or e.KeyData = Keys.Enter Then
            OnPanelClick(sender, New System.Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
        End If
    End Sub
#End Region

#Region "Print Button"

    ''' <summary>
    ''' If PlotHeight is 0, the first press only sets it to 1. Any other value shows the meta
    ''' display form and hands it back to the factory. In both cases the current PlotHeight is saved
    ''' as a string setting and a plot is requested.
    ''' </summary>
    Private Sub OnStartClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Detach.Click
        Select Case GlobalSettings.PlotHeight
            Case 0
                GlobalSettings.PlotHeight = 1

            Case Else
                Dim formFactory As AppHost.FormFactory = AppHost.Forms
                Dim metaForm As Form = formFactory.GetMetaDisplayForm()
                Call ChartHelpers.ShowAndRestoreForm(metaForm)
                formFactory.SetMetaDisplayForm(CType(metaForm, MetaDisplayFrm))
        End Select
        ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(47450), CStr(GlobalSettings.PlotHeight), True)
        RequestPlot()
    End Sub

    ''' <summary>
    ''' Has no Handles clause. When invoked, it raises SecondButton's Click through PerformClick.
    ''' </summary>
    Private Sub OnDefaultButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call SecondButton.PerformClick()
    End Sub
#End Region


#Region "DisplaySurfaceLinesCheckBox"
    ''' <summary>
    ''' While _eventsEnabled is False, changes to Checked skip the picture update. Otherwise the
    ''' checked state selects the display mode, with 0 as the third argument.
    ''' </summary>
    Private Sub OnPictureCheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SecondCheckBox.CheckedChanged
        If _eventsEnabled Then
            Dim chkBox As Boolean = SecondCheckBox.Checked
            Dim displayPicture As PictureBox = GetPictureBox()
            Call ChartHelpers.ApplyPictureDisplayMode(chkBox, displayPicture, 0)
            PictureBox = CType(displayPicture, PictureBoxNC)
        End If
    End Sub
#End Region


#Region "Link Info"
    Private Sub OnHelpClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonNc1.Click
        ' Reloads the text entries through ResourceParser and takes nothing from the event.
        Call ResourceParser.LoadTextEntries()
    End Sub

#End Region


#Region "Options To Pass to LS Initfrm_OPt"

    ''' <summary>
    ''' One checkbox drives a different global flag depending on the graphics init type. None and
    ''' PanelFrmNoData set IsPrinting, PanelFrmData sets IsSaved, and any other type changes neither
    ''' flag.
    ''' </summary>
    Private Sub OnGraphicsTypeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkCancelInteractive.CheckedChanged
        Select Case InStructure.SPL.GraphicsInitType
            Case Enums._GraphicsInitType.None, Enums._GraphicsInitType.PanelFrmNoData
                GlobalSettings.IsPrinting = checkCancelInteractive.Checked
            Case Enums._GraphicsInitType.PanelFrmData
                GlobalSettings.IsSaved = checkCancelInteractive.Checked
        End Select
    End Sub

#End Region

End Class
End Namespace
