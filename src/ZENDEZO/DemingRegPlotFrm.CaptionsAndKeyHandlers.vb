' Fills the form's button captions and tab-page header labels from StringTable, and handles
' keyboard and mouse input for its controls. SelectButton keeps one ButtonOrange as the current
' choice in _orangeButtonSpare and shows the panel in SecondBlueBorderPanel that carries the same
' number in its name. ProcessCmdKey moves that choice with the arrow keys by calling SelectButton.
' The Button32 handlers style and collapse the plot layout according to GlobalSettings.PlotWidth.
' The remaining handlers pass checkbox and button changes to GlobalSettings, ChartHelpers and
' ImageFactory.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class DemingRegPlotFrm
    Inherits Form

    Private Sub LoadCaptions()
        ' Both arrays get indexes 0 to 16, and slot 0 is never filled. Every Button in NcPanel and
        ' every PanelLabelTop on a tab page needs a number from 0 to 16 in its name, or the lookup
        ' below throws IndexOutOfRangeException.
        _counterA = 16
        ReDim _buttonTexts(_counterA)
        _buttonTexts(1) = StringTable.ReadString(16507)
        _buttonTexts(2) = StringTable.ReadString(40126)
        _buttonTexts(3) = StringTable.ReadString(6839)
        _buttonTexts(4) = StringTable.ReadString(64107)
        _buttonTexts(5) = StringTable.ReadString(24508)
        ' Plot subtypes 32 and 33 get a different caption in slots 6 and 14. All other subtypes
        ' share the Else text.
        If _plotInput.SPL.PlotSubType = 32 Or _plotInput.SPL.PlotSubType = 33 Then
            _buttonTexts(6) = StringTable.ReadString(162007)
        Else
            _buttonTexts(6) = StringTable.ReadString(162036)
        End If
        _buttonTexts(7) = StringTable.ReadString(64153)
        _buttonTexts(8) = StringTable.ReadString(64166)
        _buttonTexts(9) = StringTable.ReadString(63376)
        _buttonTexts(10) = StringTable.ReadString(40772)
        _buttonTexts(11) = StringTable.ReadString(64195)
        _buttonTexts(12) = StringTable.ReadString(64214)
        _buttonTexts(13) = StringTable.ReadString(39563)
        If _plotInput.SPL.PlotSubType = 32 Or _plotInput.SPL.PlotSubType = 33 Then
            _buttonTexts(14) = StringTable.ReadString(162007)
        Else
            _buttonTexts(14) = StringTable.ReadString(162036)
        End If
        _buttonTexts(15) = StringTable.ReadString(64243)
        _buttonTexts(16) = StringTable.ReadString(64268)
        ReDim _labelTexts(_counterA)
        _labelTexts(1) = StringTable.ReadString(16507)
        _labelTexts(2) = StringTable.ReadString(40126)
        _labelTexts(3) = StringTable.ReadString(6839)
        _labelTexts(4) = StringTable.ReadString(64107)
        _labelTexts(5) = StringTable.ReadString(24508)
        If _plotInput.SPL.PlotSubType = 32 Or _plotInput.SPL.PlotSubType = 33 Then
            _labelTexts(6) = StringTable.ReadString(162057)
        Else
            _labelTexts(6) = StringTable.ReadString(162118)
        End If
        _labelTexts(7) = StringTable.ReadString(64310)
        _labelTexts(8) = StringTable.ReadString(64373)
        _labelTexts(9) = StringTable.ReadString(63376)
        _labelTexts(10) = StringTable.ReadString(64402)
        _labelTexts(11) = StringTable.ReadString(64471)
        _labelTexts(12) = StringTable.ReadString(64516)
        _labelTexts(13) = StringTable.ReadString(39563)
        If _plotInput.SPL.PlotSubType = 32 Or _plotInput.SPL.PlotSubType = 33 Then
            _labelTexts(14) = StringTable.ReadString(162057)
        Else
            _labelTexts(14) = StringTable.ReadString(162118)
        End If
        _labelTexts(15) = StringTable.ReadString(64581)
        _labelTexts(16) = StringTable.ReadString(64268)
        Dim Ctrl As Control
        Dim J As Integer
        ' Each button's caption comes from the number that SeriesModule.ParseIntegerField reads
        ' from its name. For example, a button whose name parses to 7 gets _buttonTexts(7).
        For Each Ctrl In NcPanel.Controls
            If TypeOf Ctrl Is Button Then
                J = SeriesModule.ParseIntegerField(Ctrl.Name)
                Ctrl.Text = _buttonTexts(J)
            End If
        Next Ctrl
        ' Only controls placed directly on a TabPage are checked. A label nested inside another
        ' container on the page keeps its designer text.
        For Each Tpage As TabPage In MainTabControl.TabPages
            For Each Ctrl In Tpage.Controls
                If TypeOf Ctrl Is PanelLabelTop Then
                    J = SeriesModule.ParseIntegerField(Ctrl.Name)
                    CType(Ctrl, PanelLabelTop).LabelText = _labelTexts(J)
                End If
            Next
        Next
    End Sub

    Private Sub SelectButton(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button <> MouseButtons.Left Then Exit Sub
        Dim SBtn As ButtonOrange
        SBtn = CType(sender, ButtonOrange)
        ' Clicking the button that is already selected changes nothing. Otherwise selection and
        ' TabStop move from the old button to the new one, so only the selected button is a tab
        ' stop.
        If SBtn Is _orangeButtonSpare Then Exit Sub
        _orangeButtonSpare.IsSelected = False
        _orangeButtonSpare.TabStop = False
        SBtn.TabStop = True
        SBtn.IsSelected = True
        _orangeButtonSpare = SBtn
        Dim RBIndex As Integer
        RBIndex = SeriesModule.ParseIntegerField(_orangeButtonSpare.Name)
        Dim Ctrl As Control
        ' Enables and raises the first panel whose name number matches the button's. BringToFront
        ' reorders the Controls collection, and the loop exits right after it, so it never keeps
        ' enumerating a reordered collection.
        For Each Ctrl In (Me.SecondBlueBorderPanel.Controls)
            Dim TxtIndex As Integer
            TxtIndex = SeriesModule.ParseIntegerField(Ctrl.Name)
            If RBIndex = TxtIndex Then
                Ctrl.Enabled = True
                Ctrl.BringToFront()
                Exit For
            End If
        Next Ctrl
        ' This second pass disables every control whose number differs. A second control sharing
        ' the selected number is skipped here, so it keeps its current Enabled state.
        For Each Ctrl In (Me.SecondBlueBorderPanel.Controls)
            Dim TxtIndex As Integer
            TxtIndex = SeriesModule.ParseIntegerField(Ctrl.Name)
            If RBIndex <> TxtIndex Then
                Ctrl.Enabled = False
            End If
        Next Ctrl
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Dim RetVal As Boolean = False
        ' Arrow keys are handled only while the selected orange button has focus. RetVal is set to
        ' True even when no neighbour is found, so in that state the base class never receives Up
        ' or Down.
        If keyData = Keys.Up Or keyData = Keys.Down Then
            If _orangeButtonSpare.Focused Then
                Select Case keyData
                    Case Keys.Up
                        Dim CtrlP As Control
                        For Each CtrlP In NcPanel.Controls
                            If CtrlP IsNot _orangeButtonSpare And CtrlP.Visible Then
                                If TypeOf CtrlP Is ButtonOrange Then
                                    ' A neighbour qualifies when its bottom edge lies within one
                                    ' SubtitleLine height above the selected button. For example,
                                    ' with Top = 100 and a height of 20, a button whose Bottom is
                                    ' 85 matches and one at 70 does not. The first match in
                                    ' collection order wins.
                                    If CtrlP.Bottom <= _orangeButtonSpare.Top And CtrlP.Bottom >= _orangeButtonSpare.Top - SubtitleLine.Height Then
                                        ' A synthetic left click reuses SelectButton's swap logic,
                                        ' and then focus moves to the new button.
                                        SelectButton(CtrlP, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                                        Dim BooRes As Boolean = CtrlP.Focus
                                        Exit For
                                    End If
                                End If
                            End If
                        Next CtrlP
                    Case Keys.Down
                        Dim CtrlP As Control
                        For Each CtrlP In NcPanel.Controls
                            If CtrlP IsNot _orangeButtonSpare And CtrlP.Visible Then
                                If TypeOf CtrlP Is ButtonOrange Then
                                    ' This is the mirror of the Up case: the neighbour's top must
                                    ' lie within one SubtitleLine height below the selected
                                    ' button's bottom.
                                    If CtrlP.Top >= _orangeButtonSpare.Bottom And CtrlP.Top <= _orangeButtonSpare.Bottom + SubtitleLine.Height Then
                                        SelectButton(CtrlP, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                                        Dim BooRes As Boolean = CtrlP.Focus
                                        Exit For
                                    End If
                                End If
                            End If
                        Next CtrlP
                End Select
                RetVal = True
            End If
        ElseIf keyData = Keys.Tab And GetButton32().Focused Then
            ' When PlotWidth is 0, Tab on Button32 jumps straight to ResetButton. Otherwise Tab
            ' falls through to normal focus handling.
            If GlobalSettings.PlotWidth = 0 Then
                Dim BooRes As Boolean = ResetButton.Focus()
                RetVal = True
            End If
        End If
        If RetVal = False Then
            RetVal = MyBase.ProcessCmdKey(msg, keyData)
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Although named as a click handler, this runs on MouseEnter and draws Button32 in its checked
    ''' style. The matching MouseLeave handler restores the unchecked style, which gives a hover
    ''' effect.
    ''' </summary>
    Private Sub OnSelectYesClick(sender As Object, e As System.EventArgs) Handles Button32.MouseEnter
        Dim IsChecked As Boolean = True
        Dim Btn As Button = GetButton32()
        ChartHelpers.ApplyToggleButtonStyle(IsChecked, Btn)
        ' The cast to ButtonNC throws InvalidCastException if GetButton32 returns any other kind
        ' of button.
        Button43 = CType(Btn, ButtonNC)
    End Sub

    Private Sub OnSelectNoClick(sender As Object, e As System.EventArgs) Handles Button32.MouseLeave
        Dim IsChecked As Boolean = False
        Dim Btn As Button = GetButton32()
        ChartHelpers.ApplyToggleButtonStyle(IsChecked, Btn)
        Button43 = CType(Btn, ButtonNC)
    End Sub

    Private Sub ApplyLayoutOnMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button32.MouseDown
        If e.Button = MouseButtons.Left Then
            ' PlotWidth = 0 is treated as the collapsed state. ChartHelpers.TogglePanelCollapse
            ' receives that state together with the button, panels and split container. The same
            ' objects are then stored in the second set of fields.
            Dim IsCollapsed As Boolean = GlobalSettings.PlotWidth = 0
            Dim Btn As Button = GetButton32()
            Dim PnlCurved As Panel = PanelCurved1
            Dim Pnl As Panel = Panel174
            Dim SplitC As SplitContainer = SplitContainer1
            ChartHelpers.TogglePanelCollapse(IsCollapsed, Btn, PnlCurved, Pnl, SplitC)
            SplitContainer2 = SplitC
            Panel183 = CType(Pnl, PanelNC)
            PanelCurved2 = CType(PnlCurved, PanelCurvedNC)
            Button43 = CType(Btn, ButtonNC)
        End If
    End Sub

    'Select button via space or enter keypress
    Private Sub OnKeyDownActivate(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Button32.KeyDown
        ' KeyData includes modifier keys, so only a plain Space or Enter matches. For example,
        ' Shift+Enter does nothing.
        If e.KeyData = Keys.Space Or e.KeyData = Keys.Enter Then
            With Me
                .ApplyLayoutOnMouseDown(sender, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            End With
        End If
    End Sub

    Private Sub OnHelpClick2(sender As Object, e As System.EventArgs) Handles Btn_Detach.Click
        ' The first click with PlotHeight at 0 only sets it to 1. Later clicks show MetaDisplayFrm
        ' through ChartHelpers instead.
        Select Case GlobalSettings.PlotHeight
            Case 0
                GlobalSettings.PlotHeight = 1
            Case Else
                With My.Forms
                    ChartHelpers.ShowAndRestoreForm(.MetaDisplayFrm)
                End With
        End Select
        ' Runs after either branch. The current PlotHeight is passed as text, so the first click
        ' passes "1". CheckFormCode follows the display call.
        ImageFactory.cmdPPlotMBGRB_Display(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(47450), CStr(GlobalSettings.PlotHeight), True)
        CheckFormCode()
    End Sub

    ''' <summary>
    ''' This method has no Handles clause, so it runs only when attached with AddHandler. It
    ''' forwards the event as a click on Button53.
    ''' </summary>
    Private Sub OnPerformButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Button53.PerformClick()
    End Sub

#Region "Check Boxes"

    Private Sub OnPictureCheckChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox112.CheckedChanged
        ' Checkbox changes are ignored while _eventsEnabled is False, so the picture mode is not
        ' reapplied when the box is set from code.
        If _eventsEnabled Then
            Dim IsChecked As Boolean = CheckBox112.Checked
            Dim PBox As PictureBox = PictureBox1
            ChartHelpers.ApplyPictureDisplayMode(IsChecked, PBox, 0)
            PictureBox2 = CType(PBox, PictureBoxNC)
        End If
    End Sub

#End Region


#Region "Graph replicate"

    Private Sub OnOpenDialog(sender As Object, e As EventArgs) Handles Button3.Click
        ' Button3's click calls ResourceParser.LoadTextEntries and passes nothing from the form.
        ResourceParser.LoadTextEntries()
    End Sub
#End Region

#Region "Graphic Attributes"

    Private Sub OnGraphicsInitTypeChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged
        With _plotInput.SPL
            ' GraphicsInitType chooses which global flag follows CheckBox4: 0 or 1 sets
            ' IsPrinting, and 2 sets IsSaved. Any other value leaves both flags unchanged. Unlike
            ' CheckBox112, this handler has no _eventsEnabled guard.
            Select Case .GraphicsInitType
                Case 0, 1
                    GlobalSettings.IsPrinting = CheckBox4.Checked
                Case 2
                    GlobalSettings.IsSaved = CheckBox4.Checked
            End Select
        End With
    End Sub
#End Region

End Class
End Namespace
