' Runs the grid window's own events and workbook setup. Resizing hides top-right-anchored panel
' controls that would overlap the filter button. Closing either goes through an exit dialog and
' application shutdown, or, in trial mode, saves view settings to the registry. Key handling moves
' the active cell between the editor, the preview grid and the main spreadsheet. Application
' activation switches the topmost state of the console and code windows. Initialisation, reload
' and title routines share the global settings and the form's state flags.
Imports FarPoint.Win.Spread
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GrdFrm
	Inherits Form

#Region "Declarations"

	'=========================================================================

#End Region

	''' <summary>
	''' The console window follows this form's minimized state only while the output processor is
	''' selected.
	''' </summary>
	Private Sub HandleResize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
		If _outputProcessor.IsSelected Then
			If WindowState = FormWindowState.Minimized Then
				AppHost.Forms.ConsoleWindow.Visible = False
			Else
				AppHost.Forms.ConsoleWindow.Visible = True
			End If
		End If
		If Not WindowState = FormWindowState.Minimized Then
			Dim item As Control
			For Each item In MainPanel.Controls
				' A control anchored exactly Top|Right hides when the filter button's right edge
				' passes its left edge less the DisplayTwips(10) gap; if that gap is 10 and the
				' button ends at 500, a control at 505 hides (500 > 495) and one at 515 shows.
				If item.Anchor = (AnchorStyles.Top Or AnchorStyles.Right) Then
					If Btn_Filter.Right > (item.Left - ImageFactory.DisplayTwips(10)) Then
						item.Visible = False
					Else
						item.Visible = True
					End If
				Else
					' The GetTextBox control keeps whatever visibility other code gave it, and
					' every other control is shown again.
					If item Is GetTextBox() Then
						' do not toggle this
					Else
						item.Visible = True
					End If
				End If
			Next item
			' Scrolling is adjusted only after all visibility changes are settled.
			ImageFactory.FormResizePanelHScroll(MainPanel)
			MainPanel.Refresh()
		End If
	End Sub

	Private Sub HandleFormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
		Dim ExitWindowChoice As Integer
		' Outside trial mode the close is always cancelled at the end, so the window only leaves
		' through minimizing or Startup.ShutdownApplication.
		If Not GlobalSettings.IsTrialMode Then
			' The exit dialog appears only when the filter flag is set and exactly zero license
			' days remain. ExitMode 0 minimizes, 1 clears the flag and shuts down, and 2 takes no
			' action here.
			If _filterActiveFlag And GlobalSettings.LicenseDaysRemaining = 0 Then
				Dim ExitWinFm As New ExitWindowFrm
				ExitWinFm.ShowDialog()
				ExitWindowChoice = ExitWinFm.ExitMode
				' ExitMode is read before the dialog is disposed.
				ExitWinFm.Dispose()
				Application.DoEvents()
				Select Case ExitWindowChoice
					Case 0
						WindowState = FormWindowState.Minimized
						' We do not want to exit this Window, the user is going to the output window!
					Case 1
						_filterActiveFlag = False
						Startup.ShutdownApplication()
					Case 2
						' I don't know that we have to do anything specific here to hide it!
				End Select
			Else
				Startup.ShutdownApplication()
			End If
			e.Cancel = True
		Else
			' In trial mode the close proceeds after the position, view flags, split mode, panel
			' size, scale factor and decimal separator index are written under the form's name.
			ImageFactory.SaveFormPosition(Me)
			ImageFactory.WriteRegistryKey(ImageFactory.GridArea.FormSettings, Me.Name, StringTable.ReadString(278336), _menuRefreshFlag.ToString, True)
			ImageFactory.WriteRegistryKey(ImageFactory.GridArea.FormSettings, Me.Name, StringTable.ReadString(418437), _toolbarVisibleFlag.ToString, True)
			ImageFactory.WriteRegistryKey(ImageFactory.GridArea.FormSettings, Me.Name, StringTable.ReadString(418934), _viewLockedFlag.ToString, True)
			ImageFactory.WriteRegistryKey(ImageFactory.GridArea.FormSettings, Me.Name, StringTable.ReadString(418456), VarInfoShowingFlag.ToString, True)
			ImageFactory.WriteRegistryKey(ImageFactory.GridArea.FormSettings, Me.Name, StringTable.ReadString(418471), CInt(SplitMode).ToString, True)
			ImageFactory.WriteRegistryKey(ImageFactory.GridArea.FormSettings, Me.Name, StringTable.ReadString(418647), DescStatShowingFlag.ToString, True)
			ImageFactory.WriteRegistryKey(ImageFactory.GridArea.FormSettings, Me.Name, StringTable.ReadString(418664), MinLeftPanelSize.ToString, True)
			ImageFactory.WriteRegistryKey(ImageFactory.GridArea.FormSettings, Me.Name, StringTable.ReadString(266789), ScaleFactor.ToString, True)
			ImageFactory.WriteRegistryKey(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(418957), GlobalSettings.DecimalSeparatorIndex.ToString, True)
			Application.DoEvents()
		End If
	End Sub

	Private Sub HandleFormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
		SheetFileHelpers.CleanupIfSingleInstance()
	End Sub

	Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As Keys) As Boolean
		' In the editor textbox, Enter, Tab and their Shift forms move focus to the grid for the
		' active view and then advance that grid's cell. Returning True keeps the key from the
		' textbox.
		If GetEditorTextBox().Focused Then
			Select Case keyData
				Case Keys.Enter, Keys.Tab, Keys.Shift Or Keys.Enter, Keys.Shift Or Keys.Tab
					If _activeViewKind = AppEnums.ActiveTarget.Normal Then
						PreviewSpread.Focus()
					Else
						Spread.Focus()
					End If
					If _activeViewKind = AppEnums.ActiveTarget.Normal Then
						MoveActiveCellByKey(keyData, Sheet)
						PreviewSpread.ShowActiveCell(VerticalPosition.Nearest, HorizontalPosition.Nearest)
					Else
						MoveActiveCellByKey(keyData, Spread.ActiveSheet)
						Spread.ShowActiveCell(VerticalPosition.Nearest, HorizontalPosition.Nearest)
					End If
					Return True
			End Select
		Else
			' In the main spreadsheet, Up and Down are also caught, so every such move goes
			' through MoveActiveCellByKey.
			If Spread.Focused Then
				Select Case keyData
					Case Keys.Up, Keys.Down, Keys.Enter, Keys.Tab, Keys.Shift Or Keys.Enter, Keys.Shift Or Keys.Tab
						MoveActiveCellByKey(keyData, Spread.ActiveSheet)
						Spread.ShowActiveCell(VerticalPosition.Nearest, HorizontalPosition.Nearest)
						Return True
				End Select
			ElseIf GetTextBox().Focused Then
				If keyData = Keys.Enter Then
					' Enter in the textbox triggers ClickMenuItem only under the Test license and
					' otherwise falls through to base handling.
					If GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test Then
						ClickMenuItem.PerformClick()
						Return True
					End If
				End If
			End If
		End If
		Return MyBase.ProcessCmdKey(msg, keyData)
	End Function

	Protected Overrides Sub WndProc(ByRef m As Message)
		' &H1C is WM_ACTIVATEAPP, where a nonzero WParam means the application is gaining
		' activation and zero means it is losing it.
		If m.Msg = &H1C Then
			' Sometimes the windows don't properly have there whole level are the same
			' So check here if any one has gotten the wrong level.
			If m.WParam.ToInt32 <> 0 Then
				If _outputProcessor.IsSelected Then
					AppHost.Forms.ConsoleWindow.TopMost = True
				End If
				' The code window's topmost state is changed only when PlotHeight is 1.
				If GlobalSettings.PlotHeight = 1 Then
					AppHost.Forms.CodeWindow.TopMost = True
				End If
			Else
				If _outputProcessor.IsSelected Then
					AppHost.Forms.ConsoleWindow.TopMost = False
				End If
				If GlobalSettings.PlotHeight = 1 Then
					AppHost.Forms.CodeWindow.TopMost = False
				End If
			End If
		End If
		' The base handler always runs, so default message processing still happens.
		MyBase.WndProc(m)
	End Sub

	'************************************************************************************************************
	Public Sub WorkBooks_Init()
		Dim LoadFlag As Boolean

		' The loaded flag is cleared during the rebuild and then restored to its earlier value,
		' whether or not the rebuild throws.
		LoadFlag = GrdFrmLoadedFlag

		Try
			PreviewSpread.SuspendLayout()

			GrdFrmLoadedFlag = False
			' Each array is sized so that indices run 0 to FirstRowIndex, which matches the
			' 1-to-FirstRowIndex loops in InitColumnHeaders and InitSheetOptions.
			ReDim GlobalSettings.ColumnNames(GlobalSettings.FirstRowIndex)
			ReDim GlobalSettings.RowNames(GlobalSettings.FirstRowIndex)
			ReDim GlobalSettings.ProcedureRecords(GlobalSettings.FirstRowIndex)
			InitializeSheets()
			InitSheetOptions()
			InitColumnHeaders()
			PreviewSheet.ColumnCount = Sheet.ColumnCount
			' The second sheet view gets one row for each preview column.
			GetSheetView2().RowCount = PreviewSheet.ColumnCount
			UpdateStatusForSelection()

			ResetUndo()
			Menu_Edit_Insert.Enabled = True
			Menu_Edit_Delete.Enabled = True
			Menu_Data_Fill.Enabled = True
			Menu_Data_Font.Enabled = True

			PreviewSpread.ResumeLayout()
		Catch ex As Exception
			Cursor.Current = Cursors.Default
			' A failure is recorded in _exportPendingFlag, which ReloadWorkbook checks after
			' loading, and layout is resumed so the grid is not left suspended.
			_exportPendingFlag = True
			PreviewSpread.ResumeLayout()
		End Try

		GrdFrmLoadedFlag = LoadFlag
	End Sub

	'************************************************************************************************************
	Friend Sub UpdateWindowTitle()
		Dim MenuName As String

		If GlobalSettings.CurrentProjectInfo.LicenseExists Then
			' The title base comes from the product string when a license exists, and otherwise
			' from the output path.
			MenuName = Trim(StringTable.ReadString(418998) & GlobalSettings.CurrentProjectInfo.ProductVersion)
		Else
			MenuName = Trim(GlobalSettings.OutputFilePath & StringTable.ReadString(419019) & GlobalSettings.CurrentProjectInfo.ProductVersion)
		End If

		' Example files take Name(7) and other named files take Name(3).
		If GlobalSettings.CurrentFileInfoType.Type = Values._FileList.RENLEVO_8 Then
			If GlobalSettings.CurrentFileInfoType.IsExample Then
				Text = MenuName & StringTable.ReadString(419032) & GlobalSettings.CurrentFileInfoType.Name(7) & StringTable.ReadString(279562)
			Else
				Text = MenuName & StringTable.ReadString(279553) & GlobalSettings.CurrentFileInfoType.Name(3) & StringTable.ReadString(279562)
			End If
		ElseIf GlobalSettings.CurrentFileInfoType.Type = Values._FileList.Untitled Then
			Text = MenuName & StringTable.ReadString(279565)
		Else
			Text = MenuName & StringTable.ReadString(419069) & GlobalSettings.CurrentFileInfoType.Name(3) & StringTable.ReadString(279562)
		End If

		' The auto-recover suffix is appended after the main title is set.
		If GlobalSettings.CurrentFileInfoType.AutoRecoverActive Then
			Text = Text & StringTable.ReadString(419106)
		End If

	End Sub

	Friend Sub ReloadWorkbook()
		' We want to reset the file to it's original data WITHOUT Asking any questions
		Try
			Cursor.Current = Cursors.WaitCursor
			' FileMenuUpdate runs only when no save is pending.
			If Not _saveRequiredFlag Then
				FileMenuUpdate()
			End If
			ResetWorkbook()
			LoadWorkbookFile(False)
			' A set _exportPendingFlag sends control to the error branch.
			If _exportPendingFlag = True Then Err.Raise(Err.Number)
		Catch ex As Exception
			' On failure the workbook is reset again before the error message is shown.
			ResetWorkbook()
			Dim Ans23c As DialogResult = MessageBox.Show(StringTable.ReadString(419131) & ErrorToString(Err.Number), StringTable.ReadString(419202), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		' These selection, gridline, filter and export settings are reset after both success and
		' failure.
		GlobalSettings.SelectedRowIndex = 0
		GlobalSettings.ShowGridLines = False
		_groupByDefinition.UseSavedFilter = False
		_exportOptions.IsEmpty = False
	End Sub

	Private Sub InitColumnHeaders()
		Dim I As Integer
		For I = 1 To GlobalSettings.FirstRowIndex
			' Column header setup runs once for each index from 1 to FirstRowIndex, and does
			' nothing when FirstRowIndex is below 1.
			ProcDataHelpers.HandleSheetAction(Values.DataKind.Primary, AppEnums.SettingKey.Two, I)
		Next
	End Sub

	Private Sub InitSheetOptions()
		Dim I As Integer
		For I = 1 To GlobalSettings.FirstRowIndex
			' Each cell's label joins a table string with its index. ResetLayout runs once, after
			' every cell is updated.
			ProcDataHelpers.UpdateVariableCell(I, True, True, StringTable.ReadString(2922) & Format(I, ""), False, True)
		Next
		ProcDataHelpers.ResetLayout()
	End Sub
End Class
End Namespace
