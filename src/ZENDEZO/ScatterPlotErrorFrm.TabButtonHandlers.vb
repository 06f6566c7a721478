' Keeps one orange button in a column selected and, through a number taken from each control's
' name, enables only the matching control in BottomBorderPanel. Mouse input and Up/Down keys both
' go through SelectButton, and both depend on the shared _activeOrangeButton field. Button023
' collapses or expands a panel through ChartHelpers, driven by mouse-down or Space/Enter, and its
' hover events restyle it. Other handlers copy checkbox states into GlobalSettings, forward
' clicks, and start the render worker.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports TXTextControl
Imports Nevron.Chart
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotErrorFrm
	Inherits System.Windows.Forms.Form
	
    Private Sub SelectButton(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)

        If eventArgs.Button = MouseButtons.Left Then
            Dim vButton As RenlevoControls.ButtonOrange
            Dim vSelectedNumber As Integer
            Dim vControl As Control
            Dim vControlNumber As Integer

            vButton = sender

            If vButton Is _activeOrangeButton Then
            Else
                _activeOrangeButton.IsSelected = False
                _activeOrangeButton.TabStop = False
                vButton.TabStop = True
                vButton.IsSelected = True

                _activeOrangeButton = vButton
                ' Buttons and panel controls are paired by the number parsed from their names. For
                ' example, if the button and one panel control both yield 3, that control is
                ' enabled and brought to the front.
                vSelectedNumber = SeriesModule.ParseIntegerField(_activeOrangeButton.Name)

                ' This loop stops at the first match, so if two controls share a number, only the
                ' first one is brought to the front. The next loop disables only the controls
                ' whose numbers differ.
                For Each vControl In BottomBorderPanel.Controls
                    vControlNumber = SeriesModule.ParseIntegerField(vControl.Name)
                    If vSelectedNumber = vControlNumber Then
                        vControl.Enabled = True
                        vControl.BringToFront()
                        Exit For
                    End If
                Next vControl

                'Turn off all the controls except for the selected one
                For Each vControl In BottomBorderPanel.Controls
                    vControlNumber = SeriesModule.ParseIntegerField(vControl.Name)
                    If vSelectedNumber <> vControlNumber Then
                        vControl.Enabled = False
                    End If
                Next vControl
            End If
        End If
    End Sub


    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        'First determine if this is one of the arrow keys and the focus is on a button.
        'If it is, move the focus to the next button.

        Dim vHandled As Boolean = False

        ' Arrow keys are handled only while the active button has focus. vHandled becomes True
        ' even when no neighbour is found, so the key never reaches the base class.
        If keyData = System.Windows.Forms.Keys.Up Or keyData = System.Windows.Forms.Keys.Down Then

            Dim vNextButton As System.Windows.Forms.Control

            If _activeOrangeButton.Focused Then

                Select Case keyData

                    Case System.Windows.Forms.Keys.Up
                        For Each vNextButton In GetContentPanel().Controls
                            If Not vNextButton Is _activeOrangeButton And vNextButton.Visible Then
                                If TypeOf vNextButton Is RenlevoControls.ButtonOrange Then
                                    ' The button above must end within one FrameLine height of the
                                    ' active button's top. For example, with the active top at 100
                                    ' and a height of 4, its Bottom must fall between 96 and 100.
                                    If vNextButton.Bottom <= _activeOrangeButton.Top And vNextButton.Bottom >= _activeOrangeButton.Top - FrameLine.Height Then
                                        'The next button is right above the current button
                                        SelectButton(vNextButton, New MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
                                        ' SelectButton changes only the selection and TabStop, so
                                        ' keyboard focus has to be moved here separately.
                                        vNextButton.Focus()

                                        Exit For
                                    End If
                                End If
                            End If
                        Next vNextButton

                    Case System.Windows.Forms.Keys.Down
                        For Each vNextButton In GetContentPanel().Controls
                            If Not vNextButton Is _activeOrangeButton And vNextButton.Visible Then
                                If TypeOf vNextButton Is RenlevoControls.ButtonOrange Then
                                    ' This mirrors the Up case. With the active Bottom at 140 and
                                    ' a FrameLine height of 4, the next button's Top must fall
                                    ' between 140 and 144.
                                    If vNextButton.Top >= _activeOrangeButton.Bottom And vNextButton.Top <= _activeOrangeButton.Bottom + FrameLine.Height Then
                                        'The next button is right below the current button
                                        SelectButton(vNextButton, New MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
                                        vNextButton.Focus()

                                        Exit For
                                    End If
                                End If
                            End If
                        Next vNextButton

                End Select

                vHandled = True

            End If

        ElseIf keyData = System.Windows.Forms.Keys.Tab And Button023.Focused AndAlso GlobalSettings.PlotWidth = 0 Then
            ' When PlotWidth is 0, pressing Tab on Button023 skips straight to CancelButton.
            CancelButton.Focus()
            vHandled = True
        End If

        'If this key wasn't handled, call the base call
        If vHandled = False Then
            ' Any key not handled above falls through to the base class, so ordinary dialog keys
            ' still work.
            vHandled = MyBase.ProcessCmdKey(msg, keyData)
        End If
        Return vHandled

    End Function


    ''' <summary>
    ''' Mouse entry passes True and MouseLeave passes False to the same style helper, so Button023's
    ''' look follows the pointer.
    ''' </summary>
    Private Sub EnableButton(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button023.MouseEnter
        Dim vButton As Button = Button023
        ChartHelpers.ApplyToggleButtonStyle(True, vButton)
        Button022 = vButton
    End Sub

    Private Sub DisableButton(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button023.MouseLeave
        Dim vButton As Button = Button023
        ChartHelpers.ApplyToggleButtonStyle(False, vButton)
        Button022 = vButton
    End Sub

	''' <summary>
	''' The collapse flag is True when PlotWidth is 0. After the helper call, the locals are
	''' assigned back to SplitContainer01, Panel092, PanelCurved01 and Button022.
	''' </summary>
	Private Sub RefreshLayout(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Button023.MouseDown

        If eventArgs.Button = MouseButtons.Left Then
            Dim vCollapse As Boolean = GlobalSettings.PlotWidth = 0
            Dim vButton As Button = Button023
            Dim vPanelCurved As Panel = PanelCurved01
            Dim vPanel As Panel = Panel09
            Dim vSplitContainer As SplitContainer = SplitContainer01
            ChartHelpers.TogglePanelCollapse(vCollapse, vButton, vPanelCurved, vPanel, vSplitContainer)
            SplitContainer01 = vSplitContainer
            Panel092 = vPanel
            PanelCurved01 = vPanelCurved
            Button022 = vButton
        End If

    End Sub
	
	Private Sub OnActivateKey(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Button023.KeyDown
        If eventArgs.KeyData = Keys.Space Or eventArgs.KeyData = Keys.Enter Then
            ' Space and Enter are turned into a synthetic left mouse-down, so the keyboard and the
            ' mouse share one toggle path.
            RefreshLayout(sender, New MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
        End If
	End Sub

    Private Sub ContinueWizard(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Detach.Click

        Dim pFormStillLoadingDisplaysHoldForClosing As Form

        ' When PlotHeight is 0, the first press only sets it to 1. Otherwise the meta display form
        ' is fetched, shown and restored through ChartHelpers, then stored again.
        If GlobalSettings.PlotHeight = 0 Then
            GlobalSettings.PlotHeight = 1
        Else
            With AppHost.Forms
                pFormStillLoadingDisplaysHoldForClosing = .GetMetaDisplayForm()
                ChartHelpers.ShowAndRestoreForm(pFormStillLoadingDisplaysHoldForClosing)
                .SetMetaDisplayForm(pFormStillLoadingDisplaysHoldForClosing)
            End With
        End If

        ' Both branches refresh the tab title from two string-table entries plus PlotHeight as
        ' text, for example "1" after the first press, and then start rendering.
        ImageFactory.UpdateTabTitle(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(47450), CStr(GlobalSettings.PlotHeight), True)

        StartRenderWorker()

    End Sub


    Private Sub ClickForwardButton(ByVal sender As Object, ByVal eventArgs As System.EventArgs)

        ' Forwarding to PerformClick makes this route run exactly the same code as pressing OK.
        OkButton.PerformClick()

    End Sub


    Private Sub UpdatePictureVisibility(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox063.CheckedChanged

        ' _isLoaded stops changes made while the form loads from altering the picture display
        ' mode.
        If _isLoaded Then
            ChartHelpers.ApplyPictureDisplayMode(CheckBox063.Checked, PictureBox01, 0)
        End If

    End Sub


    Private Sub OnHelpClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button44.Click

        ResourceParser.LoadTextEntries()

    End Sub

	Private Sub StoreCheckboxSetting(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check10.CheckedChanged

		' GraphicsInitType 0 or 1 stores the checkbox in IsPrinting, 2 stores it in IsSaved, and
		' any other value stores nothing.
		Select Case ScatterPlotIn.ScatterParms.GraphicsInitType
			
			Case 0, 1
				GlobalSettings.IsPrinting = GetCheck10().Checked
			Case 2
				GlobalSettings.IsSaved = GetCheck10().Checked
		End Select
		
	End Sub
End Class
End Namespace
