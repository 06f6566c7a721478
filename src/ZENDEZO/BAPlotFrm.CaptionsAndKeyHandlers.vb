Imports System.Drawing.Imaging
Imports RenlevoControls
Imports System.Resources
Imports Reporting

Namespace ZENDEZO
Partial Public Class BAPlotFrm
    Inherits Form

#Region "Other Routines"


    Private Sub LocalizeCaptions()
        _itemCount = 16

        ' ReDim(16) gives indices 0 to 16 with slot 0 unused. A control whose name parses outside
        ' that range throws IndexOutOfRangeException.
        ReDim _buttonTexts(_itemCount)
        _buttonTexts(1) = StringTable.ReadString(16507)
        _buttonTexts(2) = StringTable.ReadString(40126)
        _buttonTexts(3) = StringTable.ReadString(6839)
        _buttonTexts(4) = StringTable.ReadString(64107)
        _buttonTexts(5) = StringTable.ReadString(24508)
        _buttonTexts(6) = StringTable.ReadString(64128)
        _buttonTexts(7) = StringTable.ReadString(64153)
        _buttonTexts(8) = StringTable.ReadString(64166)
        _buttonTexts(9) = StringTable.ReadString(63376)
        _buttonTexts(10) = StringTable.ReadString(40772)
        _buttonTexts(11) = StringTable.ReadString(64195)
        _buttonTexts(12) = StringTable.ReadString(64214)
        _buttonTexts(13) = StringTable.ReadString(39563)
        _buttonTexts(14) = StringTable.ReadString(64128)
        _buttonTexts(15) = StringTable.ReadString(64243)
        _buttonTexts(16) = StringTable.ReadString(64268)

        ReDim _labelTexts(_itemCount)
        _labelTexts(1) = StringTable.ReadString(16507)
        _labelTexts(2) = StringTable.ReadString(40126)
        _labelTexts(3) = StringTable.ReadString(6839)
        _labelTexts(4) = StringTable.ReadString(64107)
        _labelTexts(5) = StringTable.ReadString(24508)
        _labelTexts(6) = StringTable.ReadString(64275)
        _labelTexts(7) = StringTable.ReadString(64310)
        _labelTexts(8) = StringTable.ReadString(64373)
        _labelTexts(9) = StringTable.ReadString(63376)
        _labelTexts(10) = StringTable.ReadString(64402)
        _labelTexts(11) = StringTable.ReadString(64471)
        _labelTexts(12) = StringTable.ReadString(64516)
        _labelTexts(13) = StringTable.ReadString(39563)
        _labelTexts(14) = StringTable.ReadString(64275)
        _labelTexts(15) = StringTable.ReadString(64581)
        _labelTexts(16) = StringTable.ReadString(64268)

        For Each ctl As Control In GetTitlePanel().Controls
            If TypeOf ctl Is Button Then
                ' The caption depends on the number parsed from the control's Name, so renaming a
                ' button changes its text.
                Dim buttonIndex As Integer = SeriesModule.ParseIntegerField(ctl.Name)
                ctl.Text = _buttonTexts(buttonIndex)
            End If
        Next

        For Each page As TabPage In MainTabControl.TabPages
            For Each ctl As Control In page.Controls
                If TypeOf ctl Is PanelLabelTop Then
                    Dim labelIndex As Integer = SeriesModule.ParseIntegerField(ctl.Name)
                    CType(ctl, PanelLabelTop).LabelText = _labelTexts(labelIndex)
                End If
            Next
        Next

    End Sub
#End Region

    Private Sub SelectButton(ByVal sender As Object, ByVal e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            Dim clicked As ButtonOrange = CType(sender, ButtonOrange)
            ' Clicking the button that is already selected does nothing. TabStop moves with the
            ' selection so only the selected button is in the tab order.
            If clicked IsNot _orangeButton Then
                _orangeButton.IsSelected = False
                _orangeButton.TabStop = False
                clicked.TabStop = True
                clicked.IsSelected = True
                _orangeButton = clicked
                Dim selectedIndex As Integer = SeriesModule.ParseIntegerField(_orangeButton.Name)

                ' Only the first panel whose name number matches is enabled and raised, because
                ' the loop exits there. A second pass then disables the rest.
                For Each ctl As Control In FooterBorderPanel.Controls
                    Dim ctlIndex As Integer = SeriesModule.ParseIntegerField(ctl.Name)
                    If selectedIndex = ctlIndex Then
                        ctl.Enabled = True
                        ctl.BringToFront()
                        Exit For
                    End If
                Next

                For Each ctl As Control In FooterBorderPanel.Controls
                    Dim ctlIndex As Integer = SeriesModule.ParseIntegerField(ctl.Name)
                    If selectedIndex <> ctlIndex Then
                        ctl.Enabled = False
                    End If
                Next
            End If
        End If
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Dim handled As Boolean = False
        If keyData = Keys.Up Or keyData = Keys.Down Then
            If _orangeButton.Focused Then
                Select Case keyData
                    Case Keys.Up
                        For Each ctl As Control In GetTitlePanel().Controls
                            If ctl IsNot _orangeButton And ctl.Visible AndAlso TypeOf ctl Is ButtonOrange Then
                                ' Up takes the first visible ButtonOrange whose bottom lies within
                                ' one heading-line height above the current button. If none is in
                                ' that band, the selection stays put.
                                If ctl.Bottom <= _orangeButton.Top And ctl.Bottom >= _orangeButton.Top - FifthHeadingLine.Height Then
                                    SelectButton(ctl, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                                    ctl.Focus()
                                    Exit For
                                End If
                            End If
                        Next
                    Case Keys.Down
                        For Each ctl As Control In GetTitlePanel().Controls
                            If ctl IsNot _orangeButton And ctl.Visible AndAlso TypeOf ctl Is ButtonOrange Then
                                If ctl.Top >= _orangeButton.Bottom And ctl.Top <= _orangeButton.Bottom + FifthHeadingLine.Height Then
                                    SelectButton(ctl, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                                    ctl.Focus()
                                    Exit For
                                End If
                            End If
                        Next
                End Select
                ' The arrow key is consumed whenever the selected button has focus, even if no
                ' neighbour was found, so the base class never moves focus on it.
                handled = True
            End If
        ElseIf keyData = Keys.Tab And GetButton86().Focused AndAlso GlobalSettings.PlotWidth = 0 Then
            CancelButton2.Focus()
            handled = True
        End If
        If Not handled Then
            handled = MyBase.ProcessCmdKey(msg, keyData)
        End If
        Return handled
    End Function

    Private Sub OnSelectAllClick(ByVal sender As Object, ByVal e As EventArgs) Handles Button86.MouseEnter
        Dim toggleButton As Button = GetButton86()
        ChartHelpers.ApplyToggleButtonStyle(True, toggleButton)
        Button87 = CType(toggleButton, ButtonNC)
    End Sub

    Private Sub OnClearAllClick(ByVal sender As Object, ByVal e As EventArgs) Handles Button86.MouseLeave
        Dim toggleButton As Button = GetButton86()
        ChartHelpers.ApplyToggleButtonStyle(False, toggleButton)
        Button87 = CType(toggleButton, ButtonNC)
    End Sub

    Private Sub OnApplyClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Button86.MouseDown
        If e.Button = MouseButtons.Left Then
            ' The panel collapses when PlotWidth is 0.
            Dim collapse As Boolean = GlobalSettings.PlotWidth = 0
            Dim toggleButton As Button = GetButton86()
            Dim curvedPanel As Panel = PanelCurved84
            Dim plainPanel As Panel = Panel88
            Dim splitter As SplitContainer = GetSplitContainer72()
            ChartHelpers.TogglePanelCollapse(collapse, toggleButton, curvedPanel, plainPanel, splitter)
            ' The setters store back the controls the helper just changed.
            SplitContainer73 = splitter
            Panel89 = CType(plainPanel, PanelNC)
            PanelCurved85 = CType(curvedPanel, PanelCurvedNC)
            Button87 = CType(toggleButton, ButtonNC)
        End If
    End Sub

    Private Sub OnKeyActivate(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Button86.KeyDown
        If e.KeyData = Keys.Space Or e.KeyData = Keys.Return Then
            ' Space or Return reuses the click path through a synthetic left click.
            OnApplyClick(sender, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        End If
    End Sub

    Private Sub OnContinueClick(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Detach.Click
        ' The first Continue with PlotHeight 0 only sets it to 1. Later clicks show
        ' MetaDisplayFrm.
        If GlobalSettings.PlotHeight = 0 Then
            GlobalSettings.PlotHeight = 1
        Else
            ChartHelpers.ShowAndRestoreForm(My.Forms.MetaDisplayFrm)
        End If
        ' PlotHeight is saved as text on every click, before the background render starts.
        ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(47450), CStr(GlobalSettings.PlotHeight), True)
        StartBackgroundRender()
    End Sub

    Private Sub OnDefaultButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        PrimaryButton.PerformClick()
    End Sub

    Private Sub OnOptionCheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox82.CheckedChanged
        ' Changes are ignored until _initialized is set, so setting up the checkbox does not
        ' change the picture.
        If _initialized Then
            Dim showPicture As Boolean = CheckBox82.Checked
            Dim picture As PictureBox = PictureBox78
            ChartHelpers.ApplyPictureDisplayMode(showPicture, picture, 0)
            PictureBox79 = CType(picture, PictureBoxNC)
        End If
    End Sub

    Private Sub OnExportClick(ByVal sender As Object, ByVal e As EventArgs) Handles Button66.Click
        ResourceParser.LoadTextEntries()
    End Sub

    Private Sub OnGraphicsInitChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox74.CheckedChanged
        ' Types 0 and 1 map the checkbox to IsPrinting and type 2 maps it to IsSaved. Any other
        ' type ignores the checkbox.
        Select Case _plotInType.SpInParms.GraphicsInitType
            Case 0, 1
                GlobalSettings.IsPrinting = CheckBox74.Checked
            Case 2
                GlobalSettings.IsSaved = CheckBox74.Checked
        End Select
    End Sub

End Class
End Namespace
