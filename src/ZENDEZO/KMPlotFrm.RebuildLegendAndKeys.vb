Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
    Inherits System.Windows.Forms.Form

    '==============================================================================================
    ' Purpose: To put the extra labels in the Lines with the Legend and count variables
    '==============================================================================================
    Private Sub RebuildLegend

        Dim J1, J2, K1, IndLab, I As Integer
        Dim OldNumVLab As Integer = Plot.Legend.NumVLab
        ' LegendGroup is a snapshot of the current entries, because the ReDim below (without
        ' Preserve) discards everything in VLab. Copy-back and label lookup both read from this
        ' snapshot.
        Dim LegendGroup(OldNumVLab) As Reporting.LegendStructures.LegendGroupType
        Dim IVar As String

        For I = 0 To Plot.Legend.NumVLab
            LegendGroup(I) = CType(Plot.Legend.ValueLabels2(I).Clone, Reporting.LegendStructures.LegendGroupType)
        Next I
        Plot.Legend.NumVLab = Plot.NumLines + Plot.NumExtraLines
        ReDim Plot.Legend.ValueLabels2(Plot.Legend.NumVLab)
        ' Entries 0 to NumLines are copied back by position, so the old legend must have at least
        ' NumLines + 1 entries or LegendGroup(I) is out of range.
        For I = 0 To Plot.NumLines
            Plot.Legend.ValueLabels2(I) = CType(LegendGroup(I).Clone, Reporting.LegendStructures.LegendGroupType)

        Next I
        J1 = Plot.NumLines
        For J2 = 1 To Plot.NumExtraLines
            IVar = Plot.ExtraLines(J2).Label
            IndLab = 0
            ' Only the old extra-line slots (after NumLines) are searched, so a reference line
            ' keeps its customized legend entry even if its position among the extra lines
            ' changes. If two old entries share the label, the last one wins. Old extra entries
            ' whose label no longer appears are dropped.
            For K1 = Plot.NumLines + 1 To OldNumVLab
                If IVar = LegendGroup(K1).RefLineLabel Then IndLab = K1
            Next K1
            ' Extra lines are 1-based, so they fill slots NumLines + 1 onward. Example: NumLines =
            ' 3 and NumExtraLines = 2 gives NumVLab = 5, with the extra lines in slots 4 and 5.
            J1 = J1 + 1
            ' IndLab stays 0 when nothing matched. Zero can never be a real match because the
            ' search starts at NumLines + 1.
            If IndLab > 0 Then
                ' Label has already been defined
                Plot.Legend.ValueLabels2(J1) = CType(LegendGroup(IndLab).Clone, Reporting.LegendStructures.LegendGroupType)
            Else
                ' Define the label
                With Plot.Legend.ValueLabels2(J1)
                    .TxT.SetText(1, IVar)
                    .TxT.ApplyLayoutPreset(1)
                    .Title.SetText(1, Reporting.StringTable.ReadString(50523))
                    .Title.ApplyLayoutPreset(1)
                    .CustomFont = 0
                    .CustomLabel = 0
                    .CustomLayout = 0
                    .Length = 20
                    .Show = 0
                    .Width = 1
                    .RefLineLabel = IVar
                End With
            End If
        Next J2
        PopulateVerticalLegendList(Plot.Legend.NumVLab - 1)

    End Sub

    '==============================================================================================
    ' Name: At Risk Table Show Group Heading interaction
    ' Inputs: NA
    ' Output: Na
    ' Method: Checks to see if the show group heading is set to yes and only then allows the focus
    '           to go to the other objects. That way when you tab you always have something checked
    Private Sub UpdateAtRiskTableControls
        Dim EnabVar As Boolean

        '----- Get Graph Panel Tab Objects Enabling variable
        EnabVar = (Plot.AtRiskTable.ShowGroupHeading = 1)
        DropDownAtRiskTableShowGroups.Enabled = EnabVar
        LabelNC101.Enabled = EnabVar
        ComboBoxSlot45.Enabled = EnabVar
        CheckAtRiskTableShowGLabelPrefix.Enabled = EnabVar
        ComboBoxSlot54.Enabled = EnabVar
        LabelSlot182.Enabled = EnabVar
        ButtonSlot11.Enabled = EnabVar
        LabelSlot09.Enabled = EnabVar
        ComboBoxSlot10.Enabled = EnabVar

        ' The two panels depend on the group-line display type as well, so they are only
        ' re-evaluated when headings are shown. Otherwise both stay disabled.
        If EnabVar = True Then
            UpdateAtRiskLineLabels()
        Else
            GetPanelSlot33().Enabled = False
            GetPanelSlot38().Enabled = False
        End If

    End Sub
    '==============================================================================================
    ' Name: At Risk Table combo box values handled here
    ' Inputs: NA
    ' Output: Na
    ' Method: description of the different options with how they interact
    Private Sub UpdateAtRiskLineLabels

        '----- Determines how the gridlines are going to be shown
        Plot.AtRiskTable.Table.GLabLineDisplayType = _
          CInt(Reporting.KMPlotFileModule.MapLegendDisplayLines(CType(Plot.AtRiskTable.ShowGroupHeading, Enums._YesNo), CType(Plot.AtRiskTable.GroupLineLabelType, Enums._AtRiskTableGroupLabelType)))

        ' Use GLabLineType to determine which items need to be enabled
        Select Case Plot.AtRiskTable.Table.GLabLineDisplayType
            ' Values outside 0 to 4 leave both panels as they were.
            Case 0
                GetPanelSlot38().Enabled = False
                GetPanelSlot33().Enabled = True
            Case 1
                GetPanelSlot38().Enabled = True
                GetPanelSlot33().Enabled = True
            Case 2
                GetPanelSlot38().Enabled = True
                GetPanelSlot33().Enabled = False
            Case 3, 4
                GetPanelSlot38().Enabled = False
                GetPanelSlot33().Enabled = False
        End Select
    End Sub
    '==============================================================================================
    ' Name: Fill Graph and Text Panel Tab Pages
    ' Purpose: This sub fills places tab page controls from SplPanel's into the tab page panel for
    '       that specific tab page. This makes it so I can code each tab page panel as a SplPanel
    '       which makes code generation easier via the kmContents file. It only fills it in one time,
    '       during load, because I want people with large screens to see all the control and be able
    '       to fill them in according to their preference.
    '==============================================================================================
    Private Sub MoveControlsToTabs
        Dim TabLoc As System.Windows.Forms.TabPage
        Dim SplCntrls As Control

        '----- SPLPanels are the mechanism used to generate the initial code. They don't actually
        '       serve an on screen purpose because they are invisible so we just have to get the
        '       controls that are on them and incorporate them into the controls we need on screen.
        For Each TabLoc In MainTabControl.TabPages
            For Each SplCntrls In New System.Collections.ArrayList(TabLoc.Controls)
                ' Adding a control to another parent removes it from the tab page's collection,
                ' so a copy of that collection is enumerated.
                BlueBorderPanelTwo.Controls.Add(SplCntrls)
            Next SplCntrls
        Next TabLoc


        '----- Increment Button Count so our buttons appear in the right order.
        For Each SplCntrls In NcPanelOne.Controls
            If TypeOf SplCntrls Is RenlevoControls.ButtonOrange Then
                _selectedTabIndex = _selectedTabIndex + 1
                ' Every orange button in the left panel switches pages through the same handler.
                AddHandler SplCntrls.MouseDown, AddressOf OnOrangeButtonMouseDown
            End If
        Next SplCntrls

        '----- Initializing graph tab for combined graphs
        If Plot.Has1Group = False Then
            OnOrangeButtonMouseDown(OrangeButtonFive, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Else
            OnOrangeButtonMouseDown(OrangeButtonSix, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        End If

    End Sub
    '==============================================================================================
    ' Name: SetButtons
    ' Purpose: To set the button names and text from the arrays we fill when the window is loaded.
    '       This is a manually mirroring process. Anytime you change a button name you will have to
    '       change it here. Luckily, this keeps most of the button stuff in one place.
    '==============================================================================================
    Private Sub LoadLocalizedTexts

        Dim SplCntrls As Control, ButCur As Integer

        MaxIndex = 13

        ReDim ButtonTexts(MaxIndex)

        ButtonTexts(1) = _baseLabel
        ButtonTexts(2) = Reporting.StringTable.ReadString(78191)
        ' Page 3 gets an extra suffix only for annotation elements. Otherwise it reuses the page 1
        ' text.
        If Plot.PlotType = Reporting.KMPlotFileModule.PlotKind.AnnotationElement Then
            ButtonTexts(3) = _baseLabel & Reporting.StringTable.ReadString(233900)
        Else
            ButtonTexts(3) = _baseLabel
        End If
        ButtonTexts(4) = Reporting.StringTable.ReadString(207736)
        ButtonTexts(5) = Reporting.StringTable.ReadString(16507)
        ButtonTexts(6) = Reporting.StringTable.ReadString(24508)
        ButtonTexts(7) = Reporting.StringTable.ReadString(40126)
        ButtonTexts(8) = Reporting.StringTable.ReadString(39563)
        ButtonTexts(9) = Reporting.StringTable.ReadString(6839)
        ButtonTexts(10) = Reporting.StringTable.ReadString(40772)
        ButtonTexts(11) = Reporting.StringTable.ReadString(64214)
        ButtonTexts(12) = Reporting.StringTable.ReadString(83294)
        ButtonTexts(13) = Reporting.StringTable.ReadString(64243)

        ReDim LabelTexts(MaxIndex)

        LabelTexts(1) = _labelPrefix & Reporting.StringTable.ReadString(233913)
        LabelTexts(2) = Reporting.StringTable.ReadString(78191)
        If Plot.PlotType = Reporting.KMPlotFileModule.PlotKind.AnnotationElement Then
            LabelTexts(3) = _labelPrefix & Reporting.StringTable.ReadString(233900)
        Else
            LabelTexts(3) = _labelPrefix & Reporting.StringTable.ReadString(233913)
        End If
        LabelTexts(4) = Reporting.StringTable.ReadString(207736)
        LabelTexts(5) = Reporting.StringTable.ReadString(16507)
        LabelTexts(6) = Reporting.StringTable.ReadString(24508)
        LabelTexts(7) = Reporting.StringTable.ReadString(40126)
        LabelTexts(8) = Reporting.StringTable.ReadString(39563)
        LabelTexts(9) = Reporting.StringTable.ReadString(6839)
        ' Pages 10 to 13 use different strings for the heading than for the button.
        LabelTexts(10) = Reporting.StringTable.ReadString(64402)
        LabelTexts(11) = Reporting.StringTable.ReadString(64516)
        LabelTexts(12) = Reporting.StringTable.ReadString(64310)
        LabelTexts(13) = Reporting.StringTable.ReadString(64581)


        '----- Loop through all of the buttons in the left column to find the right button name
        '       so we can set the right button text and image. 1st we do this for the buttons in
        '       the left panel
        For Each SplCntrls In NcPanelOne.Controls
            If TypeOf (SplCntrls) Is System.Windows.Forms.Button Then
                '----- If the button is a system button we just find the location in the array and
                '       set it from there...
                ButCur = Reporting.SeriesModule.ParseIntegerField(SplCntrls.Name)
                ' The number in each button's name indexes ButtonTexts, so it must lie between 1
                ' and MaxIndex (13). Index 0 is never filled.
                SplCntrls.Text = ButtonTexts(ButCur)
            End If
        Next SplCntrls

        '----- Loop through all tabs in our tab panel
        For Each TabLoc1 As System.Windows.Forms.TabPage In MainTabControl.TabPages
            '----- Then we can loop through all of the panels on each of the tabs panel in the
            '       control (Not checkboxes but the ButtonsNC that are used as panel headings).
            For Each SplCntrls In TabLoc1.Controls
                If TypeOf (SplCntrls) Is RenlevoControls.PanelLabelTop Then
                    ButCur = Reporting.SeriesModule.ParseIntegerField(SplCntrls.Name)
                    ' Panel headings follow the same rule. The number in the name indexes
                    ' LabelTexts and must be between 1 and 13.
                    CType(SplCntrls, RenlevoControls.PanelLabelTop).LabelText = LabelTexts(ButCur)
                End If
            Next SplCntrls
        Next TabLoc1

    End Sub
    '==============================================================================================
    ' Name: ButtonMouseDown
    ' Purpose: This sub actually makes it so only one tab panel is showing at a time and that the
    '       button used to show that tab panel is highlighted while all of the other buttons are
    '       not.
    '==============================================================================================
    Private Sub OnOrangeButtonMouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim ButCur As Integer, SplCntrlsLoc As Control

        '----- Check that they are left clicking
        If e.Button = MouseButtons.Left Then
            '----- If its the same button as the one that is currently clicked on we don't have to
            '       do anything at all because it is already clicked, but if it is a new button
            '       then we have to switch them
            If Not (CType(sender, RenlevoControls.ButtonOrange) Is Me._extraTabButton) Then
                '----- First we unclick the Button that is currently clicked
                Me._extraTabButton.IsSelected = False
                ' Only the selected button is a tab stop, so Tab lands on the current page's
                ' button. Up and Down then move between pages in ProcessCmdKey.
                Me._extraTabButton.TabStop = False
                '----- Then we click the button that was previously not clicked.
                CType(sender, RenlevoControls.ButtonOrange).TabStop = True
                CType(sender, RenlevoControls.ButtonOrange).IsSelected = True
                Me._extraTabButton = CType(sender, RenlevoControls.ButtonOrange)
                '----- Since each button has the name of the tab page and the panels on that tab
                '       page, then we can bring to front the panel and the page using the
                '       number behind the button
                ButCur = Reporting.SeriesModule.ParseIntegerField(Me._extraTabButton.Name)
                ' Pages are matched to the button by the number parsed from their names. Only the
                ' first page with that number is brought to front. The next loop disables every
                ' page whose number differs.
                For Each SplCntrlsLoc In BlueBorderPanelTwo.Controls
                    If ButCur = Reporting.SeriesModule.ParseIntegerField(SplCntrlsLoc.Name) Then
                        SplCntrlsLoc.Enabled = True
                        SplCntrlsLoc.BringToFront()
                        Exit For
                    End If
                Next SplCntrlsLoc
                For Each SplCntrlsLoc In BlueBorderPanelTwo.Controls
                    If Not (ButCur = Reporting.SeriesModule.ParseIntegerField(SplCntrlsLoc.Name)) Then
                        SplCntrlsLoc.Enabled = False
                    End If
                Next SplCntrlsLoc

            End If
        End If

    End Sub

    '==============================================================================================
    ' Purpose: To process the up down and tab keys to manage switching pages and moving around
    '       with the keyboard.
    '==============================================================================================
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        Dim ReturnVar As Boolean = False
        Dim SplCntrls1 As Control
        Dim SplCntrls2 As Control

        If (keyData = Keys.Up Or keyData = Keys.Down) Then
            If Me._extraTabButton.Focused Then

                Select Case keyData
                    Case Keys.Up
                        For Each SplCntrls1 In NcPanelOne.Controls
                            If Not (SplCntrls1 Is Me._extraTabButton) And SplCntrls1.Visible Then
                                If TypeOf (SplCntrls1) Is RenlevoControls.ButtonOrange Then
                                    ' A button counts as the one above only if its bottom lies
                                    ' within one heading-line height of the current top. Example:
                                    ' Top = 100 and height 24 accept a Bottom from 76 to 100.
                                    If SplCntrls1.Bottom <= Me._extraTabButton.Top And _
                                            SplCntrls1.Bottom >= Me._extraTabButton.Top - TopHeadingLine.Height Then
                                        OnOrangeButtonMouseDown(SplCntrls1, _
                                            New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                                        SplCntrls1.Focus()
                                        Exit For
                                    End If
                                End If
                            End If
                        Next SplCntrls1
                    Case Keys.Down
                        For Each SplCntrls2 In NcPanelOne.Controls
                            If Not (SplCntrls2 Is Me._extraTabButton) And SplCntrls2.Visible Then
                                If TypeOf (SplCntrls2) Is RenlevoControls.ButtonOrange Then
                                    If SplCntrls2.Top >= Me._extraTabButton.Bottom And _
                                            SplCntrls2.Top <= Me._extraTabButton.Bottom + TopHeadingLine.Height Then
                                        OnOrangeButtonMouseDown(SplCntrls2, _
                                            New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                                        SplCntrls2.Focus()
                                        Exit For
                                    End If
                                End If
                            End If
                        Next SplCntrls2
                End Select
                ' The arrow key is consumed even when no neighbouring button is found, so focus
                ' stays on the current button instead of moving into the page.
                ReturnVar = True
            End If
        ElseIf keyData = Keys.Tab And GetApplyButton().Focused Then
            ' When PlotWidth is 0, Tab from Apply goes to NcButtonTwo rather than following the
            ' normal tab order.
            If Reporting.GlobalSettings.PlotWidth = 0 Then
                NcButtonTwo.Focus()
                ReturnVar = True
            End If
        End If
        If Not (ReturnVar) Then
            ReturnVar = MyBase.ProcessCmdKey(msg, keyData)
        End If
        Return ReturnVar
    End Function

    Private Sub OnSelectAllClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.MouseEnter
        Dim ApplyBut As System.Windows.Forms.Button = GetApplyButton()
        ' The Apply button is restyled and then stored back through its setter, which requires a
        ' ButtonNC.
        Reporting.ChartHelpers.ApplyToggleButtonStyle(True, ApplyBut)
        ApplyButton = CType(ApplyBut, RenlevoControls.ButtonNC)
    End Sub

    Private Sub OnDeselectAllClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.MouseLeave
        Dim ApplyBut As System.Windows.Forms.Button = GetApplyButton()
        Reporting.ChartHelpers.ApplyToggleButtonStyle(False, ApplyBut)
        ApplyButton = CType(ApplyBut, RenlevoControls.ButtonNC)
    End Sub

    Private Sub OnButtonNcMouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ApplyButton.MouseDown

        If e.Button = MouseButtons.Left Then

            ' The panels collapse when PlotWidth is 0 and expand otherwise.
            Dim Collapse As Boolean = (Reporting.GlobalSettings.PlotWidth = 0)
            Dim ApplyBut As System.Windows.Forms.Button = GetApplyButton()
            Dim CurvedPanel As System.Windows.Forms.Panel = Me.CurvedPanel
            Dim ToolbarPanel As System.Windows.Forms.Panel = Me.ToolbarPanel
            Dim MainSplit As System.Windows.Forms.SplitContainer = MainSplitContainer
            Reporting.ChartHelpers.TogglePanelCollapse(Collapse, ApplyBut, CurvedPanel, ToolbarPanel, MainSplit)
            ' The helper works on the controls passed in, and each one is stored back through its
            ' setter. The casts require the concrete control types the setters take.
            MainSplitContainer = MainSplit
            ToolbarPanel = CType(ToolbarPanel, RenlevoControls.PanelNC)
            CurvedPanel = CType(CurvedPanel, RenlevoControls.PanelCurvedNC)
            ApplyButton = CType(ApplyBut, RenlevoControls.ButtonNC)

        End If
    End Sub

    Private Sub OnButtonKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ApplyButton.KeyDown
        ' Space and Return act like a left click, so the toggle also works from the keyboard.
        If e.KeyData = Keys.Space Or e.KeyData = Keys.Return Then
            OnButtonNcMouseDown(sender, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        End If
    End Sub

    Private Sub OnOkClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Detach.Click

        Dim tFrm As System.Windows.Forms.Form

        ' The first OK only moves PlotHeight from 0 to 1. Later OKs show the meta display form
        ' instead.
        If Reporting.GlobalSettings.PlotHeight = 0 Then
            Reporting.GlobalSettings.PlotHeight = 1
        Else
            With Reporting.AppHost.Forms
                tFrm = .GetMetaDisplayForm()
                Reporting.ChartHelpers.ShowAndRestoreForm(tFrm)
                .SetMetaDisplayForm(CType(tFrm, MetaDisplayFrm))
            End With
        End If
        ' This runs after the check above, so the stored value is "1" the first time through.
        Reporting.ImageFactory.SetVariable(Reporting.ImageFactory.GridArea.Default2, Reporting.StringTable.ReadString(47435), Reporting.StringTable.ReadString(47450), CStr(Reporting.GlobalSettings.PlotHeight), True)

        StartBackgroundRedraw()
    End Sub

    Private Sub OnPerformButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Forwards to the export button's own Click handling.
        ExportButton.PerformClick()
    End Sub

    Private Sub OnCheckBoxChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoScaleCheckBox.CheckedChanged
        ' Check changes raised before loading completes are ignored, so filling the form does not
        ' change the picture display mode.
        If _isLoaded Then
            Dim IsChecked As Boolean = AutoScaleCheckBox.Checked
            Dim PlotPic As System.Windows.Forms.PictureBox = PlotPictureBox
            Reporting.ChartHelpers.ApplyPictureDisplayMode(IsChecked, PlotPic, 0)
            PlotPictureBox = CType(PlotPic, RenlevoControls.PictureBoxNC)
        End If
    End Sub

    Private Sub OnHelpClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSlot31.Click
        Reporting.ResourceParser.LoadTextEntries()
    End Sub

    Private Sub OnGraphicsInitChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxSlot33.CheckedChanged
        ' The same checkbox drives IsPrinting for init types 0 and 1 and IsSaved for type 2. Any
        ' other type changes nothing.
        Select Case PlotInput.SPL.GraphicsInitType
            Case 0, 1
                Reporting.GlobalSettings.IsPrinting = CheckBoxSlot33.Checked
            Case 2
                Reporting.GlobalSettings.IsSaved = CheckBoxSlot33.Checked
        End Select
    End Sub

End Class
End Namespace
