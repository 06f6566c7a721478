' Handles the rose plot form's button, key, splitter and check box events, mostly by changing
' GlobalSettings and passing layout work to ChartHelpers. Keyboard activation of OkButton goes
' through the mouse-down handler, so both paths toggle the panels the same way.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class RosePlotFrm
  Inherits System.Windows.Forms.Form

	Private Sub OnPanelMouseDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles OkButton.MouseDown

		If e.Button = MouseButtons.Left Then
			' True is passed only while PlotWidth is zero; any other width passes false.
			Dim EnableVal As Boolean = (GlobalSettings.PlotWidth = 0)
			ChartHelpers.TogglePanelCollapse(EnableVal, OkButton, CurvedPanel, OptionsPanel, MainSplitContainer2)
		End If

	End Sub

	Private Sub OnMetaDisplayClick(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Btn_Detach.Click

		Dim CurViewOutputVal As Integer = GlobalSettings.PlotHeight

		Dim M As Form
		' A zero height is set to 1 instead of showing the form; otherwise the form is fetched,
		' shown and stored back.
		If CurViewOutputVal = 0 Then
			GlobalSettings.PlotHeight = 1
		Else
			With AppHost.Forms
				M = .GetMetaDisplayForm()
				ChartHelpers.ShowAndRestoreForm(M)
				.SetMetaDisplayForm(M)
			End With
		End If

		' Runs after either branch, so the saved value is 1 when the height was 0, or the
		' unchanged height otherwise.
		ImageFactory.WriteUserSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(47450), CStr(GlobalSettings.PlotHeight), True)

		StartPlotWorker()

	End Sub

	Private Sub ClickDefaultButton(ByVal Sender As Object, ByVal e As System.EventArgs)
		CType(CancelButtonOrange, System.Windows.Forms.Button).PerformClick()
	End Sub

  Private Sub OnKeyActivate(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles OkButton.KeyDown
    ' A synthetic single left click is passed so OnPanelMouseDown's left-button check passes.
    If e.KeyData = Keys.Space Or e.KeyData = Keys.Return Then
      Me.OnPanelMouseDown(Sender, New System.Windows.Forms.MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End If
  End Sub

	Private Sub OnSplitterMoved(ByVal Sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles MainSplitContainer.SplitterMoved

		' Moves while _handlersActive is false are neither clamped nor saved.
		If Not _handlersActive Then
			Exit Sub
		End If

		' Clamp first so _defaultSplitterDistance is the upper limit and _savedSplitterDistance never stores a distance above
		' it.
		If MainSplitContainer.SplitterDistance > _defaultSplitterDistance Then MainSplitContainer.SplitterDistance = _defaultSplitterDistance
		_savedSplitterDistance = MainSplitContainer.SplitterDistance
    ChartHelpers.SetSplitPanelCollapse(_savedSplitterDistance, MainSplitContainer)

	End Sub

	Private Sub RunPlotCommand(ByVal Sender As Object, ByVal e As System.EventArgs) Handles buttonNc1.Click

    ResourceParser.LoadTextEntries()

	End Sub

	Private Sub SyncCheckBoxSettings(ByVal Sender As Object, ByVal e As System.EventArgs) Handles checkCancelInteractive.CheckedChanged

		' Only values 0, 1 or 2 copy the check state; any other value leaves both settings
		' unchanged.
		Select Case Input.SPL.GraphicsInitType
      Case 0, 1
        GlobalSettings.IsPrinting = CType(checkCancelInteractive, System.Windows.Forms.CheckBox).Checked
      Case 2
				GlobalSettings.IsSaved = CType(checkCancelInteractive, System.Windows.Forms.CheckBox).Checked
		End Select

	End Sub

End Class
End Namespace
