' Keyboard and mouse input handling for the histogram form. ProcessCmdKey moves focus between the
' visible ButtonOrange controls in NcPanel1 with the arrow keys and redirects Tab from the primary
' button. The primary button's hover, click and key events restyle it or collapse panels through
' ChartHelpers. Those handlers read controls into locals and then assign them back to the form's
' properties. The remaining handlers tie the detach button and two checkboxes to GlobalSettings
' values.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class HistogramFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Up/Down are handled only while _orangeButton has focus. The target is the first visible
    ''' ButtonOrange, in NcPanel1.Controls order, whose edge lies within one HeadingLineOne.Height
    ''' of _orangeButton. For example, with _orangeButton.Top = 100 and a height of 20, Up accepts a
    ''' button whose Bottom is between 80 and 100.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Dim handled As Boolean = False
        If keyData = Keys.Up Or keyData = Keys.Down Then ' Focus up and down buttons
            If _orangeButton.Focused Then
                Select Case keyData
                    Case Keys.Up

                        For Each objControl As Control In NcPanel1.Controls
                            If objControl IsNot _orangeButton And objControl.Visible AndAlso TypeOf (objControl) Is ButtonOrange Then
                                If objControl.Bottom <= _orangeButton.Top And objControl.Bottom >= _orangeButton.Top - HeadingLineOne.Height Then
                                    ' The target gets the same mouse-down handling as a real left
                                    ' click before it takes focus, so selection follows the
                                    ' keyboard.
                                    OnButtonMouseDown(objControl, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                                    objControl.Focus()
                                    Exit For
                                End If
                            End If
                        Next

                    Case Keys.Down

                        For Each objControl As Control In NcPanel1.Controls
                            If objControl IsNot _orangeButton And objControl.Visible AndAlso TypeOf (objControl) Is ButtonOrange Then
                                If objControl.Top >= _orangeButton.Bottom And objControl.Top <= _orangeButton.Bottom + HeadingLineOne.Height Then
                                    OnButtonMouseDown(objControl, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                                    objControl.Focus()
                                    Exit For
                                End If
                            End If
                        Next

                End Select
                ' Set even when no neighbour was found, so an arrow press at the top or bottom of
                ' the column is swallowed and never reaches the base form.
                handled = True
            End If
        ElseIf keyData = Keys.Tab And GetPrimaryButton().Focused Then
            ' Tab is intercepted only when PlotWidth is 0. Otherwise it falls through to normal
            ' tab order.
            If GlobalSettings.PlotWidth = 0 Then
                CloseButton.Focus()  ' Have to use this because pressing tab yourself will put the focus on the first button
                handled = True
            End If
        End If
        ' Keys not consumed above get the default Form processing.
        If handled = False Then handled = MyBase.ProcessCmdKey(msg, keyData)
        Return handled
    End Function

    ''' <summary>
    ''' Hovering over the primary button applies the toggled style. Leaving it, below, removes the
    ''' style again.
    ''' </summary>
    Private Sub EnableSelectedButton(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrimaryButton.MouseEnter
        Dim button As Button = GetPrimaryButton()
        ChartHelpers.ApplyToggleButtonStyle(True, button)
        SetPrimaryButton(DirectCast(button, ButtonNC))
    End Sub

    Private Sub DisableSelectedButton(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrimaryButton.MouseLeave
        Dim button As Button = GetPrimaryButton()
        ChartHelpers.ApplyToggleButtonStyle(False, button)
        SetPrimaryButton(DirectCast(button, ButtonNC))
    End Sub

    Private Sub HandleMouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PrimaryButton.MouseClick
        If e.Button = MouseButtons.Left Then
            Dim button As Button = GetPrimaryButton()
            Dim curvedPanel As Panel = Me.CurvedPanel
            Dim titlePanel As Panel = Me.TitlePanel
            Dim splitter As SplitContainer = SplitContainer53
            ' PlotWidth = 0 is passed as the collapse flag. The button, both panels and the
            ' splitter are written back afterwards.
            ChartHelpers.TogglePanelCollapse(GlobalSettings.PlotWidth = 0, button, curvedPanel, titlePanel, splitter)
            SplitContainer53 = splitter
            TitlePanel = DirectCast(titlePanel, PanelNC)
            CurvedPanel = DirectCast(curvedPanel, PanelCurvedNC)
            SetPrimaryButton(DirectCast(button, ButtonNC))
        End If
    End Sub

    Private Sub HandleKeyActivate(ByVal sender As Object, ByVal e As KeyEventArgs) Handles PrimaryButton.KeyDown
        If e.KeyData = Keys.Enter Or e.KeyData = Keys.Space Then
            ' Enter and Space reuse the click path with a synthetic left click, so keyboard and
            ' mouse activation behave identically.
            Me.HandleMouseClick(sender, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        End If
    End Sub

    Private Sub HandleCounterUpdate(ByVal sender As Object, ByVal e As EventArgs) Handles BtnDetach.Click
        ' When PlotHeight is 0, it is set to 1 and no form is shown. Otherwise the meta display
        ' form is shown or restored and stored back in the factory.
        Dim RR As Integer = GlobalSettings.PlotHeight
        If RR = 0 Then
            GlobalSettings.PlotHeight = 1
        Else
            Dim formsFactory As AppHost.FormFactory = AppHost.Forms
            Dim MetaForm As Form = formsFactory.GetMetaDisplayForm()
            ChartHelpers.ShowAndRestoreForm(MetaForm)
            formsFactory.SetMetaDisplayForm(DirectCast(MetaForm, MetaDisplayFrm))
        End If
        ' Runs in both branches and passes the current PlotHeight as text, for example "1" right
        ' after the zero case. A background redraw follows.
        ImageFactory.GetMetaFile(ImageFactory.GridArea.Default2, "Graphics", "Graphics", CStr(GlobalSettings.PlotHeight), True)
        StartBackgroundRedraw()
    End Sub

    Private Sub ForwardClickToButton(ByVal sender As Object, ByVal e As EventArgs)
        ' Relays an event to ButtonOne's click handling.
        ButtonOne.PerformClick()
    End Sub

    Private Sub UpdatePictureFromCheckBox(ByVal sender As Object, ByVal e As EventArgs) Handles ShowLabelsCheckBox.CheckedChanged
        ' The picture mode changes only while _initialized is set.
        If _initialized Then
            Dim showLabels As Boolean = ShowLabelsCheckBox.Checked
            Dim picture As PictureBox = ChartPictureBox
            ' The checkbox state chooses the picture display mode. The result is assigned back to
            ' ChartPictureBox.
            ChartHelpers.ApplyPictureDisplayMode(showLabels, picture, 0)
            ChartPictureBox = DirectCast(picture, PictureBoxNC)
        End If
    End Sub

    Private Sub HandleRefreshClick(ByVal sender As Object, ByVal e As EventArgs)
        ResourceParser.LoadTextEntries()
    End Sub

    Private Sub SaveCheckBoxSetting(ByVal sender As Object, ByVal e As EventArgs) Handles Check_CancelInteractive.CheckedChanged
        ' GraphicsInitType 0 or 1 maps the checkbox to IsPrinting, and 2 maps it to IsSaved. Any
        ' other value leaves both settings unchanged.
        Select Case ScatterPlot.ScatterParms.GraphicsInitType
            Case 0, 1
                GlobalSettings.IsPrinting = Check_CancelInteractive.Checked
            Case 2
                GlobalSettings.IsSaved = Check_CancelInteractive.Checked
        End Select
    End Sub
End Class
End Namespace
