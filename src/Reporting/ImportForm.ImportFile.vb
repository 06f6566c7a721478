Namespace Reporting
Partial Friend NotInheritable Class ImportForm
	Inherits System.Windows.Forms.Form

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining Or System.Runtime.CompilerServices.MethodImplOptions.NoOptimization)> Private Sub ImportFile(ByVal d As Boolean)
		Dim g As Integer
		Dim header As DerivativeConstants.GroupCounts
		Dim openStatus As Integer
		Dim m As Integer
		Dim n() As StatTransferNative.NDBVarInfoType
		Dim loadStatus As Integer
		Dim varInfo As StatTransferNative.NDBVarInfoType

		Try
			If (SourceFile.Type = Values._FileList.RENLEVO_S0) Then

				If (Not d) Then
					AppHost.Forms.GetActiveForm().GetSpreadsheet().SuspendLayout()
					ImportDataFile(SourceFile.Name(0), 0, 0, False)
					If (HasError) Then
						Exit Sub
					End If
					If (AppHost.Forms.GetActiveForm().ColumnInfoTable.RowCount > 0) Then
						ProcDataHelpers.UpdateAllCells(True)
						InputParser.RefreshEntries(True)
					End If
					BuildNumberedNames(SourceFile.Name(0), _fieldCount, _fieldNames)
					For g = 1 To _fieldCount
						ImportDataFile(_fieldNames(g), g, 1, False)
					Next
					BuildValueLabels()
					ParseVariableTransforms()
					AppHost.Forms.GetActiveForm().CompatibilityFlag = 1
				Else
					ImportDataFile(SourceFile.Name(0), 0, 0, True)
					If (HasError) Then
						Exit Sub
					End If
					BuildNumberedNames(_filePath, _fieldCount, _fieldNames)
					ReDim _cellValues(50, _columnCount)

					For g = 1 To _fieldCount
						ImportDataFile(_fieldNames(g), g, 1, True)
					Next
				End If
			ElseIf (SourceFile.Type = Values._FileList.RENLEVO_S0z) Then
				If (Not d) Then
					SetStatusText(_statusPrefix & StringTable.ReadString(438395))
					ImportRange.Bound = 1
					_fieldNames(1) = Trim(_filePath)
					_fieldNames(0) = StatTransferNative.BuildTempFileName(_fieldNames(1), StringTable.ReadString(387992))
					StatTransferNative.ReplaceDataFile(1, _fieldNames(0), _fieldNames(1), openStatus)
					AppHost.Forms.GetActiveForm().GetSpreadsheet().SuspendLayout()
					If (openStatus <> 0) Then
						HasError = True
						Exit Sub
					End If
					ImportRange.Description = _fieldNames(0)
					Cursor.Current = Cursors.WaitCursor
					StatTransferNative.OpenRecordFile(ImportRange)
					'READ HEADER
					FileGet(ImportRange.Cost, header, 1)
					StatTransferNative.SaveAndCloseRecord(ImportRange, 2)
					ImportRange.Version = header.Version
					ImportRange.Revision = header.Revision
					ImportRange.Status = header.Status
					ImportRange.Priority = header.Priority
					ImportRange.Category = header.Category
					ImportRange.Group = header.Group
					ImportRange.Slot = header.Slot
					ImportRange.Kind = header.Kind
					ImportRange.Page = (ImportRange.Revision + 1) * ImportRange.Kind
					ImportRange.Channel = ImportRange.Revision * ImportRange.Priority

					AppHost.Forms.GetActiveForm().EnsureColumnCount(ImportRange.Revision, 256)
					AppHost.Forms.GetActiveForm().EnsureRowCount(ImportRange.Status, 1000)

					StatTransferNative.OpenRecordFile(ImportRange)
					Try
					ReDim n(ImportRange.Revision)
					If (SourceFile.NumVarsToImport = 0) Then
						SourceFile.NumVarsToImport = ImportRange.Revision
						ReDim SourceFile.ImportVar(SourceFile.NumVarsToImport)
						For g = 1 To SourceFile.NumVarsToImport
							SourceFile.ImportVar(g) = g
						Next
					End If
					For g = 1 To ImportRange.Revision
						If (g Mod MaxRowsPerPass = 0) Then
							SetStatusText(_statusPrefix & StringTable.ReadString(438452) & CStr(g) & StringTable.ReadString(278327) & CStr(ImportRange.Revision))
						End If
						If (SourceFile.ImportVar.Contains(g)) Then
							FileGet(ImportRange.Cost, n(g), g * ImportRange.Kind + 1)
							m = Array.IndexOf(SourceFile.ImportVar, g)
							n(g).DataType = GetSpecialDataType(m)
							WriteVariableInfo(m, n(g), True)
						End If
					Next
					Finally
						StatTransferNative.SaveAndCloseRecord(ImportRange, 2)
					End Try
					ProcDataHelpers.UpdateAllCells(True)
					For g = 1 To ImportRange.Revision
						If (SourceFile.ImportVar.Contains(g)) Then
							m = Array.IndexOf(SourceFile.ImportVar, g)
							WriteVariableInfo(m, n(g), False)
						End If
					Next
					ReDim n(0)
					ImportRange.Margin = 1
					ImportRange.Shift = 1
					AppHost.Forms.GetActiveForm().GetSpreadsheet().ResumeLayout()
					ChartHelpers.PollForCancel()
					AppHost.Forms.GetActiveForm().GetSpreadsheet().SuspendLayout()
					LoadValues(False)
					AppHost.Forms.GetActiveForm().CompatibilityFlag = 2
					If (HasError) Then
						Dim xx = MsgBox(StringTable.ReadString(438493))
						Exit Sub
					End If
					BuildValueLabels()
					ParseVariableTransforms()
				Else
					ImportRange.Bound = 1
					_fieldNames(1) = Trim(_filePath)
					_fieldNames(0) = StatTransferNative.BuildTempFileName(_fieldNames(1), StringTable.ReadString(387992))
					StatTransferNative.ReplaceDataFile(1, _fieldNames(0), _fieldNames(1), loadStatus)
					If (loadStatus <> 0) Then
						HasError = True
						Exit Sub
					End If
					ImportRange.Description = _fieldNames(0)
					StatTransferNative.OpenRecordFile(ImportRange)
					'READ HEADER
					FileGet(ImportRange.Cost, header, 1)
					StatTransferNative.SaveAndCloseRecord(ImportRange, 2)
					ImportRange.Version = header.Version
					ImportRange.Revision = header.Revision
					ImportRange.Status = header.Status
					ImportRange.Priority = header.Priority
					ImportRange.Category = header.Category
					ImportRange.Group = header.Group
					ImportRange.Slot = header.Slot
					ImportRange.Kind = header.Kind
					ImportRange.Page = (ImportRange.Revision + 1) * ImportRange.Kind
					ImportRange.Channel = ImportRange.Revision * ImportRange.Priority
					StatTransferNative.OpenRecordFile(ImportRange)
					Try
					_columnCount = ImportRange.Revision
					ReDim _columnInfos(_columnCount)
					ReDim _cellValues(50, _columnCount)
					For g = 1 To ImportRange.Revision
						FileGet(ImportRange.Cost, varInfo, g * ImportRange.Kind + 1)
						_columnInfos(g).Name2 = varInfo.Name
						_columnInfos(g).Style = CType(varInfo.DataType + 10, Values.ProcessingOption)
					Next
					Finally
						StatTransferNative.SaveAndCloseRecord(ImportRange, 2)
					End Try
					ImportRange.Margin = 1
					ImportRange.Shift = 1
					LoadValues(True)

				End If
			End If
		Catch ex As Exception
			Cursor.Current = Cursors.Default
			HasError = True
			Exit Sub
		End Try
    End Sub
End Class
End Namespace
