' Routes each File menu command, picked by the numeric Id, to its action. New, Open, the recent
' and favorite entries and the examples first need ConfirmSaveChanges to return 0. They then fill
' _currentFile and call LoadWorkbookFile. The save commands pass different export targets to
' HandleSaveRequest and report a status code unless a group-by or print is pending. The other Ids
' print, show page setup, edit the description, shut down or open help panels.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GrdFrm
	Inherits Form

	Public Sub FileSubs(ByRef Id As Integer)
		Dim RetVal As Integer
		Dim FileNumber As Integer
		Dim FileChosen As String
		Dim EditingInProgress As Boolean
		Dim LoadType As AppEnums.ExportFormat
		Dim TempLines() As String
		Dim ExportFileName As String
		Dim K As Integer
		Dim DlgResult As DialogResult
		Dim ParmCnt As Integer
		Dim NewWorkbookDlgResult As DialogResult
		Dim HelpCode As Integer

		Select Case Id

			Case 0		'File|New
				If ConfirmSaveChanges() = 0 Then
					ResetFileInfo()
					ResetWorkbook()
					Dim e1 As Boolean = PreviewSpread.Focus()
					HelpCode = 5002
					ImportSpecParser.ReportStatus(HelpCode)
				End If
			Case 1, 2 'Open
				' Id 2 opens in Excel format and Id 1 in text format.
				If Id = 2 Then
					LoadType = AppEnums.ExportFormat.Excel
				Else
					LoadType = AppEnums.ExportFormat.Text
				End If
				If ConfirmSaveChanges() = 0 Then
					Cursor.Current = Cursors.WaitCursor
					ExportFileName = GlobalSettings.CurrentFileInfoType.Name(0)
					Call ProcDataHelpers.ChooseInputFile(ExportFileName, EditingInProgress, LoadType, _currentFileName)
					' The file is loaded only when ChooseInputFile leaves EditingInProgress False.
					If EditingInProgress = False Then
						If LoadType = AppEnums.ExportFormat.Excel Then
							ReDim TempLines(0)
							K = 1
							' Scans all 20 favorites, comparing each tooltip with the chosen name
							' after trimming and upper-casing, and runs the import setup with zero
							' parameters for every match.
							Do
								FileNumber = SeriesModule.SplitFields(Trim(CStr(_favoritesMenuItems(K).Tag)), TempLines)
								If UCase(Trim(_favoritesMenuItems(K).ToolTipText)) = UCase(Trim(ExportFileName)) Then
									If FileNumber >= 1 Then
										FileChosen = TempLines(1)
									End If
									DlgResult = SetupRecentFileImport(FileChosen, 0)
									' Cancelling the import setup leaves the whole method before
									' the workbook is loaded.
									If DlgResult = DialogResult.Cancel Then Exit Sub
								End If
								K = K + 1
							Loop Until K > 20
						Else
							_currentFile.Name(0) = ExportFileName
						End If

						'Get The Rest Of The Information Associated With the File
						LoadWorkbookFile(False)
					End If
					Cursor.Current = Cursors.Default
				End If
			Case 3 To 10, 22 To 41
				If ConfirmSaveChanges() = 0 Then
					Cursor.Current = Cursors.WaitCursor
					ReDim TempLines(0)
					ParmCnt = 0
					If Id <= 10 Then
						' Ids 3 to 10 map to recent items 1 to 8 through Id - 2, and Ids 22 to 41
						' map to favorites 1 to 20 through Id - 21, so Id 22 reads favorite 1.
						ExportFileName = Trim(_recentFileMenuItems(Id - 2).ToolTipText)
						RetVal = SeriesModule.SplitFields(Trim(CStr(_recentFileMenuItems(Id - 2).Tag)), TempLines)
					Else
						ExportFileName = Trim(_favoritesMenuItems(Id - 21).ToolTipText)
						RetVal = SeriesModule.SplitFields(Trim(CStr(_favoritesMenuItems(Id - 21).Tag)), TempLines)
					End If
					' The first split field of the Tag is the file to import and the second is the
					' parameter count. A second field of "3" gives 3, while a non-numeric one
					' gives 0.
					If RetVal >= 1 Then
						FileChosen = TempLines(1)
					End If
					If RetVal >= 2 Then
						ParmCnt = If(IsNumeric(TempLines(2)), CInt(TempLines(2)), 0)
					End If
					' A nonzero result from IsEmptyName lets the load go ahead; zero only shows
					' message 419576.
					Select Case PathHelper.IsEmptyName(ExportFileName) <> 0
						Case True
							' Starts from a Clone of the last saved file info, so any field
							' ParseFileInfo does not set carries over from it.
							_currentFile = CType(_lastSavedFileInfo.Clone, AppEnums.FileInfoType)
							Call ProcDataHelpers.ParseFileInfo(ExportFileName, _currentFile, "")
							'Get The Rest Of The Information Associated With the File

							If _currentFile.Type <> Values._FileList.RENLEVO_8 Then
								DlgResult = SetupRecentFileImport(FileChosen, ParmCnt)
								If DlgResult = DialogResult.Cancel Then Exit Sub
							End If
							LoadWorkbookFile(False)
						Case False
							NewWorkbookDlgResult = MessageBox.Show(StringTable.ReadString(419576))
					End Select
				End If
			Case 11		'File|Page Setup
				RetVal = TryAutoRecover()
				' Status 5006 is reported only when no print is pending after TryAutoRecover.
				If _printPendingFlag = False Then
					HelpCode = 5006
					ImportSpecParser.ReportStatus(HelpCode)
				End If
			Case 12
				' Save commands 12 to 15 differ only in export target and status code, and 13 and
				' 15 also clear ShowPrompt.
				RetVal = HandleSaveRequest(AppEnums.ExportTarget.Running)
				If _groupByActiveFlag = False And _printPendingFlag = False Then
					HelpCode = 5007
					ImportSpecParser.ReportStatus(HelpCode)
				End If
			Case 13

				RetVal = HandleSaveRequest(AppEnums.ExportTarget.Failed)
				If _groupByActiveFlag = False And _printPendingFlag = False Then
					HelpCode = 5007
					ImportSpecParser.ReportStatus(HelpCode)
				End If
				GlobalSettings.CurrentDataSetInfo.ShowPrompt = False
			Case 14

				RetVal = HandleSaveRequest(AppEnums.ExportTarget.Completed)
				If _groupByActiveFlag = False And _printPendingFlag = False Then
					HelpCode = 5005
					ImportSpecParser.ReportStatus(HelpCode)
				End If
			Case 15
				RetVal = HandleSaveRequest(AppEnums.ExportTarget.Cancelled)
				If _groupByActiveFlag = False And _printPendingFlag = False Then
					HelpCode = 5005
					ImportSpecParser.ReportStatus(HelpCode)
				End If
				GlobalSettings.CurrentDataSetInfo.ShowPrompt = False
			Case 16		'File|Print Preview
				ProcDataHelpers.PrintActiveSheet(PrintSettings, False)
			Case 17

				ProcDataHelpers.PrintActiveSheet(PrintSettings, True)

			Case 18
				ProcDataHelpers.ShowPageSetupDialog()
			Case 19   'Add Spreadsheet Information
				'Enter SpreadSheet Information Here
				Call AppHost.Forms.GetDatabase().EditDatabaseDescription()
			Case 20
				' Pending window messages are processed before the filter flag is cleared and the
				' application shuts down.
				Application.DoEvents()
				_filterActiveFlag = False
				Startup.ShutdownApplication()
			Case 21 'File|Example|
				If ConfirmSaveChanges() = 0 Then
					Dim ExampleLoadFrm As New ExampleLoadFrm
					DlgResult = ExampleLoadFrm.ShowDialog
					If DlgResult = DialogResult.OK Then
						If PathHelper.IsEmptyName(ExampleLoadFrm.SelectedSettingsName) <> 0 Then
							_currentFile = CType(_lastSavedFileInfo.Clone, AppEnums.FileInfoType)
							' The example flag is set before ParseFileInfo fills the rest of the
							' cloned info.
							_currentFile.IsExample = True
							Call ProcDataHelpers.ParseFileInfo(ExampleLoadFrm.SelectedSettingsName, _currentFile, "")
							'Get The Rest Of The Information Associated With the File
							LoadWorkbookFile(False)
						Else
							NewWorkbookDlgResult = MessageBox.Show(StringTable.ReadString(419576))
						End If
					End If
					' The example dialog is disposed whether or not OK was chosen.
					ExampleLoadFrm.Dispose()
				End If
			Case 50
				' Ids 50 and 51 open the panel with help codes 260 and 537, and the returned flag
				' is not used.
				HelpCode = 260
				Dim RetCheck As Boolean = RangeSolver.OpenPanel(HelpCode)
			Case 51
				HelpCode = 537
				Dim RetCheck As Boolean = RangeSolver.OpenPanel(HelpCode)

		End Select
	End Sub

End Class
End Namespace
