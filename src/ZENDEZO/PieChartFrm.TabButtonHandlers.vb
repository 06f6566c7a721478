' Handles keyboard and mouse input for the chart form's buttons and its main split layout.
' ProcessCmdKey steers Up/Down between orange buttons while _buttonOrangeAux has focus. It also
' redirects Tab from ButtonSecond. The ButtonSecond hover, mouse-down and Space/Enter handlers all
' go through ChartHelpers, keyed on GlobalSettings.PlotWidth. The remaining handlers persist
' PlotHeight and restart rendering, clamp the main splitter, and copy the checkbox state into a
' GlobalSettings flag.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class PieChartFrm

    Inherits System.Windows.Forms.Form

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim ctrl As Control
        Dim Handled As Boolean

        Handled = False
        ' Up and Down are consumed only while _buttonOrangeAux has focus; in every other case they
        ' fall through to the base class.
        If keyData = Keys.Up Or keyData = Keys.Down Then
            If _buttonOrangeAux.Focused Then
                Select Case keyData
                    Case Keys.Up
                        'Find button just above current button and press it to make it the current button
                        For Each ctrl In PanelNc1.Controls
                            If Not ctrl Is _buttonOrangeAux And ctrl.Visible Then
                                If TypeOf ctrl Is RenlevoControls.ButtonOrange Then
                                    ' A candidate qualifies only if its bottom lies within one
                                    ' HeadingLine5 height above the current button. For example,
                                    ' with aux top 100 and heading height 20, a bottom of 85
                                    ' qualifies but 75 does not. The first match in Controls order
                                    ' wins.
                                    If ctrl.Bottom <= _buttonOrangeAux.Top And ctrl.Bottom >= _buttonOrangeAux.Top - HeadingLine5.Height Then
                                        ' Reuses the mouse-down handler with a synthetic left
                                        ' click, so the target is selected exactly as a real click
                                        ' would select it, and then receives focus.
                                        ButtonOrange_MouseDown(ctrl, New System.Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
                                        ctrl.Focus()
                                        Exit For
                                    End If
                                End If
                            End If
                        Next ctrl
                    Case Keys.Down
                        'Find button just below current button and press it to make it the current button
                        For Each ctrl In PanelNc1.Controls
                            If Not ctrl Is _buttonOrangeAux And ctrl.Visible Then
                                If TypeOf ctrl Is RenlevoControls.ButtonOrange Then
                                    ' This mirrors the Up case: the candidate's top must lie
                                    ' within one HeadingLine5 height below the current button's
                                    ' bottom.
                                    If ctrl.Top >= _buttonOrangeAux.Bottom And ctrl.Top <= _buttonOrangeAux.Bottom + HeadingLine5.Height Then
                                        ButtonOrange_MouseDown(ctrl, New System.Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
                                        ctrl.Focus()
                                        Exit For
                                    End If
                                End If
                            End If
                        Next ctrl
                End Select
                ' The key is marked handled even when no neighbour was found, so an arrow press at
                ' the first or last button does nothing instead of triggering default navigation.
                Handled = True
            End If
        ElseIf keyData = Keys.Tab And ButtonSecond.Focused Then
            ' Tab is redirected to ButtonNc2 only when PlotWidth is 0; otherwise normal tab order
            ' applies.
            If GlobalSettings.PlotWidth = 0 Then
                ButtonNc2.Focus()
                Handled = True
            End If
        End If
        If Not Handled Then
            Handled = MyBase.ProcessCmdKey(msg, keyData)
        End If
        Return Handled
    End Function

    Private Sub OnEnableButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonSecond.MouseEnter
        Call ChartHelpers.ApplyToggleButtonStyle(True, ButtonSecond)
    End Sub

    Private Sub OnDisableButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonSecond.MouseLeave
        Call ChartHelpers.ApplyToggleButtonStyle(False, ButtonSecond)
    End Sub

    Private Sub OnLayoutMouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles ButtonSecond.MouseDown
        If eventArgs.Button <> System.Windows.Forms.MouseButtons.Left Then Exit Sub

        ' The first argument is True when PlotWidth is 0, and ChartHelpers uses it to collapse or
        ' expand the listed panels and split container.
        Call ChartHelpers.TogglePanelCollapse(GlobalSettings.PlotWidth = 0, ButtonSecond, PanelCurvedFirst, PanelNinth, SplitContainerFirst)
    End Sub

    Private Sub OnNextClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Btn_Detach.Click
        ' A PlotHeight of 0 is only switched to 1. Any other value shows the meta display form and
        ' stores it back in the factory. In both cases the value is saved and rendering restarts.
        If GlobalSettings.PlotHeight = 0 Then
            GlobalSettings.PlotHeight = 1
        Else
            Dim factory As AppHost.FormFactory = AppHost.Forms
            Dim metaForm As Form = factory.GetMetaDisplayForm()
            Call ChartHelpers.ShowAndRestoreForm(metaForm)
            factory.SetMetaDisplayForm(CType(metaForm, MetaDisplayFrm))
        End If
        ' Persists PlotHeight as a string, with its section and key read from the string table.
        Call ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(47450), CStr(GlobalSettings.PlotHeight), True)
        Call StartBackgroundRender()
    End Sub

    Private Sub OnDefaultButtonClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        ButtonThird.PerformClick()
    End Sub

    Private Sub OnKeyDownActivate(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ButtonSecond.KeyDown
        If eventArgs.KeyData = System.Windows.Forms.Keys.Space Or eventArgs.KeyData = Keys.Enter Then
            ' Space and Enter act like a left mouse down, so the keyboard toggles the layout the
            ' same way the mouse does.
            Call OnLayoutMouseDown(eventSender, New System.Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
        End If
    End Sub

    Private Sub OnSplitterMoved(sender As Object, e As SplitterEventArgs) Handles MainSplitContainer.SplitterMoved
        ' The _isLoaded check ignores splitter events raised while the form is still being set up.
        If _isLoaded Then
            ' The splitter cannot pass its default distance. With a default of 200, a drag to 260
            ' snaps back to 200, while 150 is kept and stored in _pieFieldL.
            If MainSplitContainer.SplitterDistance > _defaultSplitterDistance Then
                MainSplitContainer.SplitterDistance = _defaultSplitterDistance
            End If
            _pieFieldL = MainSplitContainer.SplitterDistance
            Call ChartHelpers.SetSplitPanelCollapse(_pieFieldL, MainSplitContainer)
        End If
    End Sub

    Private Sub OnRefreshClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles CloseButton.Click
        Call ResourceParser.LoadTextEntries()
    End Sub

    Private Sub OnGraphicsTypeChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles CheckCancelInteractive.CheckedChanged
        ' The checkbox writes IsPrinting for None or PanelFrmNoData and IsSaved for PanelFrmData;
        ' other init types leave both flags unchanged.
        Select Case ChartInput.SpInParms.GraphicsInitType
            Case Enums._GraphicsInitType.None, Enums._GraphicsInitType.PanelFrmNoData
                GlobalSettings.IsPrinting = GetCheckCancelInteractive().Checked
            Case Enums._GraphicsInitType.PanelFrmData
                GlobalSettings.IsSaved = GetCheckCancelInteractive().Checked
        End Select
    End Sub
End Class
End Namespace
