' Asks the user for a data file path through the shared save dialog in GlobalSettings and records
' what the chosen name implies. OpenDataFile sets the dialog's starting folder, title, filter and
' default name, then shows it unless a zoom change is under way. It loops only while the user
' confirms the same-name warning. On acceptance it clones the active form's _lastSavedFileInfo
' into _backupFile and passes the chosen name to ParseFileInfo. ParseFileInfo splits the name into
' path pieces and type flags, and it may update GlobalSettings.ImportFileFilter, which
' OpenDataFile later uses as its fallback starting folder.
Namespace Reporting
	Partial Module ProcDataHelpers
		''' <summary>
		''' fileName and cancelled are outputs. Every path that sets cancelled to True, whether the
		''' user cancels, declines the warning or an exception occurs, also overwrites fileName with
		''' returnName.
		''' </summary>
		Public Sub OpenDataFile(ByRef fileName As String, ByRef cancelled As Boolean, ByVal mode As AppEnums.ExportTarget, fileType As String)

			' This routine provides a mechanism for getting a filename from the user.

			Dim returnName As String
			Dim selectedType As String
			Dim dlgResult As Integer

			Const EmptyFilter = ""
			Dim extensions(0) As String

			'Set the Filter
			Dim filterString As String = EmptyFilter

			' Any exception inside is caught and ends the routine as a cancellation.
			Try

				'Set up initial directory
				If GlobalSettings.CurrentFileInfoType.Directory <> "" And
				GlobalSettings.CurrentFileInfoType.IsExample = False And
				Not GlobalSettings.CurrentFileInfoType.Type = Values._FileList.Untitled Then

					' The current file's folder is used only when it is non-empty, the file is not
					' an example, and its type is not Untitled.
					GlobalSettings.SaveDataFileDialog.InitialDirectory = GlobalSettings.CurrentFileInfoType.Directory
				Else
					' ImportFileFilter holds the folder of the last non-example, typed file that
					' ParseFileInfo processed.
					GlobalSettings.SaveDataFileDialog.InitialDirectory = GlobalSettings.ImportFileFilter
				End If

				' If mode matches none of these four values, the shared dialog keeps whatever
				' title it had from its previous use.
				If mode = AppEnums.ExportTarget.Running Then
					GlobalSettings.SaveDataFileDialog.Title = "Open Data File"
				ElseIf mode = AppEnums.ExportTarget.Failed Then

					GlobalSettings.SaveDataFileDialog.Title = "Save Data File"
				ElseIf mode = AppEnums.ExportTarget.Completed Then

					GlobalSettings.SaveDataFileDialog.Title = "Save RENLEVO Project File"
				ElseIf mode = AppEnums.ExportTarget.Cancelled Then

					'if the filter is the zipped es filter
					GlobalSettings.SaveDataFileDialog.Title = "Save Zipped Project File"
				End If

				'get the extensions and the filter from the file types
				BuildDataFilters(extensions, filterString, mode)

				'set the filter string
				GlobalSettings.SaveDataFileDialog.Filter = filterString

				' Only the warning branch assigns this value, and it is the sole condition that
				' repeats the loop.
				Dim PIN_MsgBoxResult As MsgBoxResult
				Do

					'set the default extension
					GlobalSettings.SaveDataFileDialog.FilterIndex = FindRecordIndex(extensions, fileType)

					GlobalSettings.SaveDataFileDialog.DereferenceLinks = True

					GlobalSettings.SaveDataFileDialog.AddExtension = True

					GlobalSettings.SaveDataFileDialog.AutoUpgradeEnabled = True

					'Set the default file name
					If GlobalSettings.CurrentFileInfoType.Name(7) <> "" Then
						' Name(7) is the base name that ParseFileInfo builds by dropping the last
						' separator piece of the bare file name.
						If GlobalSettings.CurrentDataSetInfo.ShowPrompt = False Then
							GlobalSettings.SaveDataFileDialog.FileName = GlobalSettings.CurrentFileInfoType.Name(7)
						Else
							GlobalSettings.SaveDataFileDialog.FileName = GlobalSettings.CurrentFileInfoType.Name(7) & StringTable.ReadString(1440731)
						End If
					Else
						If GlobalSettings.CurrentDataSetInfo.ShowPrompt = False Then

							GlobalSettings.SaveDataFileDialog.FileName = StringTable.ReadString(428645)
						Else
							GlobalSettings.SaveDataFileDialog.FileName = StringTable.ReadString(1440750)
						End If

					End If

					' While the active form's zoom flag is set, no dialog appears: the result is
					' forced to OK and the current full name Name(0) replaces the default name set
					' above.
					If AppHost.Forms.GetActiveForm()._zoomChangingFlag Then
						dlgResult = DialogResult.OK

						GlobalSettings.SaveDataFileDialog.FileName = GlobalSettings.CurrentFileInfoType.Name(0)
					Else

						dlgResult = GlobalSettings.SaveDataFileDialog.ShowDialog()
					End If

					' cancel close statement
					If dlgResult = System.Windows.Forms.DialogResult.Cancel Then
						' do not close

						cancelled = True

						fileName = returnName
						returnName = ""
						Exit Sub
					Else
						' selectedType is the filter entry the user chose, and it is later passed
						' to ParseFileInfo to tell apart types that share an extension.
						selectedType = extensions(GlobalSettings.SaveDataFileDialog.FilterIndex)
					End If

					fileName = SeriesModule.TrimSurroundingChars(GlobalSettings.SaveDataFileDialog.FileName)

					If GlobalSettings.CurrentDataSetInfo.ShowPrompt And mode = AppEnums.ExportTarget.Failed AndAlso UCase(Trim(fileName)) = UCase(Trim(GlobalSettings.CurrentFileInfoType.Name(0))) Then
						Dim PIN_MsgBoxPrompt As String
						PIN_MsgBoxPrompt = "A new data table is usually saved in the same directory " & "and filename as the current files." & vbCrLf
						PIN_MsgBoxPrompt = PIN_MsgBoxPrompt & StringTable.ReadString(199413)
						PIN_MsgBoxPrompt = PIN_MsgBoxPrompt & StringTable.ReadString(1440908)
						PIN_MsgBoxPrompt = PIN_MsgBoxPrompt & vbCrLf & vbCrLf & "Do you wish to continue?"
						PIN_MsgBoxResult = MsgBox(PIN_MsgBoxPrompt, MsgBoxStyle.OkCancel, "Are you sure?")
					Else
						'keep a copy of the last saved file information and load the new file name into it
						AppHost.Forms.GetActiveForm()._backupFile = CType(AppHost.Forms.GetActiveForm()._lastSavedFileInfo.Clone(), AppEnums.FileInfoType)
						' ParseFileInfo fills the clone, not _lastSavedFileInfo itself, with the
						' new name's details.
						ParseFileInfo(fileName, AppHost.Forms.GetActiveForm()._backupFile, selectedType)

						returnName = ""
						cancelled = False

						' Only the two project-file modes store the chosen FilterIndex in
						' DefaultColumnCount and pass it as text to ImageFactory.WriteValue.
						If mode = AppEnums.ExportTarget.Completed Or mode = AppEnums.ExportTarget.Cancelled Then
							GlobalSettings.DefaultColumnCount = GlobalSettings.SaveDataFileDialog.FilterIndex
							ImageFactory.WriteValue(ImageFactory.GridArea.Default2, StringTable.ReadString(387238), StringTable.ReadString(1427887), CStr(GlobalSettings.DefaultColumnCount), True)
						End If

						Exit Sub
					End If
				Loop While PIN_MsgBoxResult = MsgBoxResult.Ok

				' This line is reached only after the user answers Cancel to the same-name
				' warning.
				cancelled = True
				fileName = returnName
				returnName = ""

				Exit Sub

			Catch pin_ex As Exception
				' The exception is discarded, so the caller sees the same result as a user cancel.
				cancelled = True
				fileName = returnName
				returnName = ""

				Exit Sub


			End Try

		End Sub
		' loads a file name into the file info structure
		Public Sub ParseFileInfo(ByVal fullName As String, ByRef info As AppEnums.FileInfoType, fileTypeName As String)

			'Load the file name information into the filename info structure

			Dim parts(0) As String
			Dim index As Integer
			Dim extension As String

			' The split pieces are read as 1-based, with the returned index giving the position of
			' the last piece. parts(index) is therefore the text after the final separator.
			index = SeriesModule.SplitByAnyChar(fullName, StringTable.ReadString(201514), parts)
			extension = UCase(Trim(parts(index)))

			'First store the filename itself
			info.Name(0) = fullName

			'Then store shortened versions of the filename
			For index = 1 To 5
				' Each step allows 20 fewer characters: Name(1) gets 100, then 80, 60 and 40, and
				' Name(5) gets 20.
				info.Name(index) = PathHelper.ShortenPath(fullName, 100 - 20 * (index - 1))
			Next

			'Then chop the last filename and put it in .Name(6)
			'and build the directory name from the other pieces
			index = SeriesModule.SplitByAnyChar(fullName, "\", parts)
			' For "C:\Data\run.es" the pieces are C:, Data and run.es, with index 3, so Name(6)
			' becomes "run.es".
			info.Name(6) = parts(index)
			' With no backslash in the name, index is 1, Directory becomes the whole name, and the
			' loop below runs zero times because it counts from 2 to 0.
			info.Directory = parts(1)

			Dim PIN_Start_1 As Integer
			PIN_Start_1 = 2
			' The upper bound index - 1 is evaluated once, before index is reused as the loop
			' counter. With the example above, the loop appends "\Data" to give "C:\Data".
			For index = PIN_Start_1 To index - 1
				info.Directory = info.Directory & "\" & parts(index)
			Next

			'Finally build .Name(7) from the pieces of .Name(6)
			index = SeriesModule.SplitByAnyChar(info.Name(6), StringTable.ReadString(201514), parts)
			' The pieces are rejoined with the same separator, leaving out the last one. Pieces a,
			' b and c give a, the separator, then b.
			info.Name(7) = parts(1)

			Dim PIN_Start_2 As Integer
			PIN_Start_2 = 2
			For index = PIN_Start_2 To index - 1
				info.Name(7) = info.Name(7) & StringTable.ReadString(201514) & parts(index)
			Next

			' The auto-recover path depends on the base name and the current page index, so the
			' same base name on different pages gives different paths.
			info.AutoRecoverFileName = GlobalSettings.SeriesNameFormat & "\" & info.Name(7) & "\TempRENLEVO" & GlobalSettings.CurrentPageIndex & ".SNP"


			'get the file type
			info.Type = Values._FileList.Untitled
			' Extension keeps the upper-cased last piece. Only the .dat branches replace it.
			info.Extension = extension

			' These flags are reset on every call so that values left in a reused structure do not
			' carry over. The cases below set only the flags they need.
			info.HasSheets = False
			info.HasTables = False

			info.NeedsEncoding = False

			' extension holds the upper-cased piece after the last separator; the labels below are
			' lower case and start with the dot.
			Select Case "." & LCase(extension)
				' An extension that matches no case leaves Type as Untitled, which blocks the
				' ImportFileFilter update at the end.
				Case Is = ".es" : info.Type = Values._FileList.RENLEVO_8

				Case Is = ".s0" : info.Type = Values._FileList.RENLEVO_S0

				Case Is = ".s0z" : info.Type = Values._FileList.RENLEVO_S0z

				Case Is = ".mdb", ".accdb" : info.Type = Values._FileList.Access : info.HasTables = True

				Case Is = ".dbf" : info.Type = Values._FileList.dBase : info.NeedsEncoding = True

				Case Is = ".ep7" : info.Type = Values._FileList.Epi_Info : info.NeedsEncoding = True

				Case Is = ".xls" : info.Type = Values._FileList.Excel_XLS : info.HasSheets = True

				Case Is = ".xlsx" : info.Type = Values._FileList.Excel_XLSX : info.HasSheets = True

				Case Is = ".dat"
					Dim PIN_CaseVariable As String
					PIN_CaseVariable = UCase(Trim(fileTypeName))
					' InStr returns a position, so any non-zero match counts as True. A .dat name
					' whose type text matches neither test stays Untitled.
					If InStr(PIN_CaseVariable, StringTable.ReadString(1441219)) Then
						info.Type = Values._FileList.Gauss
						info.Extension = StringTable.ReadString(1441219)
						info.NeedsEncoding = True
					ElseIf InStr(PIN_CaseVariable, ".SSD") Then
						info.Type = Values._FileList.SPLUS
						info.Extension = ".ssd"
						info.NeedsEncoding = True
					End If

				Case Is = ".htm" : info.Type = Values._FileList.Html : info.NeedsEncoding = True
				Case Is = ".html" : info.Type = Values._FileList.Html : info.NeedsEncoding = True

				Case Is = ".jmp" : info.Type = Values._FileList.JMP : info.NeedsEncoding = True

				Case Is = ".lpz" : info.Type = Values._FileList.LimDep : info.NeedsEncoding = True

				Case Is = ".wk1" : info.Type = Values._FileList.Lotus123 : info.HasSheets = True : info.NeedsEncoding = True
				Case Is = ".wks" : info.Type = Values._FileList.Lotus123 : info.HasSheets = True : info.NeedsEncoding = True

				Case Is = ".mat" : info.Type = Values._FileList.Matlab : info.NeedsEncoding = True

				Case Is = ".mtw" : info.Type = Values._FileList.Minitab : info.NeedsEncoding = True

				Case Is = ".db" : info.Type = Values._FileList.Paradox : info.NeedsEncoding = True

				Case Is = ".wb" : info.Type = Values._FileList.Quattro : info.HasSheets = True : info.NeedsEncoding = True

				Case Is = StringTable.ReadString(1441306) : info.Type = Values._FileList.R : info.NeedsEncoding = True
				Case Is = ".sd2" : info.Type = Values._FileList.SAS : info.NeedsEncoding = True
				Case Is = ".sas7bdat" : info.Type = Values._FileList.SAS_7to9 : info.NeedsEncoding = True

				Case Is = ".xpt" : info.Type = Values._FileList.SAS_Transport : info.HasTables = True : info.NeedsEncoding = True
				Case Is = ".xport" : info.Type = Values._FileList.SAS_Transport : info.HasTables = True : info.NeedsEncoding = True

				Case Is = ".sav" : info.Type = Values._FileList.SPSS : info.NeedsEncoding = True
				Case Is = ".por" : info.Type = Values._FileList.SPSS_Portable : info.NeedsEncoding = True

				Case Is = ".dta" : info.Type = Values._FileList.Stata : info.NeedsEncoding = True

				Case Is = ".sta"
					Dim PIN_CaseVariable_1 As String
					PIN_CaseVariable_1 = UCase(Trim(fileTypeName))
					' Only a type description containing "5.5" selects version 5. Every other .sta
					' file is treated as version 7 or later.
					If InStr(PIN_CaseVariable_1, "5.5") Then
						info.Type = Values._FileList.Statistica_v5
					Else
						info.Type = Values._FileList.Statistica_v7plus
					End If
					info.NeedsEncoding = True

				Case Is = ".wq1" : info.Type = Values._FileList.Symphony : info.NeedsEncoding = True
				Case Is = ".wr1" : info.Type = Values._FileList.Symphony : info.NeedsEncoding = True

				Case Is = ".sys" : info.Type = Values._FileList.Systat : info.NeedsEncoding = True
				Case Is = ".sy2" : info.Type = Values._FileList.Systat : info.NeedsEncoding = True

				Case Is = ".prn"
					Dim PIN_CaseVariable_2 As String
					PIN_CaseVariable_2 = UCase(Trim(fileTypeName))
					' A type description containing FIXED selects the fixed layout, and otherwise
					' .prn is delimited. A .txt file is always fixed.
					If InStr(PIN_CaseVariable_2, "FIXED") Then
						info.Type = Values._FileList.ASCII_Fixed
					Else
						info.Type = Values._FileList.ASCII_Delimited
					End If
				Case Is = ".txt" : info.Type = Values._FileList.ASCII_Fixed
				Case Is = ".csv" : info.Type = Values._FileList.ASCII_CSV
			End Select

			' A file counts as an example when its folder equals ReportFooter, compared without
			' regard to case.
			If UCase(info.Directory) = UCase(GlobalSettings.ReportFooter) Then
				info.IsExample = True
			Else
				info.IsExample = False
			End If

			' This updates the fallback starting folder that OpenDataFile uses when the current
			' file is untitled or an example.
			If info.IsExample = False And Not info.Type = Values._FileList.Untitled Then GlobalSettings.ImportFileFilter = info.Directory

		End Sub
	End Module
End Namespace
