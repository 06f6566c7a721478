' Records analysis values into a growable in-memory grid on GlobalSettings.CurrentProcDataStorage,
' writes that grid back to the active spreadsheet, and reapplies stored data types, column names
' and notes. It also prints a table of the active items into a report. StoreValue grows the
' RowStored flags and the StorageData matrix with ten spare slots whenever a row or column index
' passes the current totals; StoreDouble and StoreInteger box their values and pass them to it.
' RestoreStoredData copies rows whose RowStored flag is True into the sheet, starting at
' inFirstStorageColumn. CheckDataTypes and ApplyColumnsAndNotes change the form's GrdFrmLoadedFlag
' around their sheet updates and then restore the saved value.
Namespace Reporting

	Partial Module ProcDataHelpers

		'RECORD variable that was used to store info on each of the modal sheets
		'that data corresponds either to subject rows or parameters in procedures
		<Serializable>
		Partial Friend Structure ProcDataStorageType
			Implements ICloneable

		End Structure

		''' <summary>
		''' ToString returns Text, so converting an entry to a string gives its Text rather than the
		''' structure's type name.
		''' </summary>
		Friend Structure RecoverEntry
			Friend Index As Integer
			Friend Name As String
			Friend Description As String
			Friend Text As String
			Public Overrides Function ToString() As String
				Return Text
			End Function
		End Structure

		''' <summary>
		''' Clone copies each scalar field and gives each non-Nothing Integer array its own copy, so
		''' editing a clone's arrays leaves the source unchanged. Arrays that are Nothing stay
		''' Nothing in the copy.
		''' </summary>
		Friend Structure AnalysisOptions
			Implements ICloneable
			Public Active2 As Integer
			Public ItemName2 As String
			Public DataTypes2() As Integer
			Public ColumnIds() As Integer
			Public ColumnFlags() As Integer
			Public FirstStorageColumn2 As Integer
			Public LastStorageColumn2 As Integer
			Public Weight As Double
			Public NumItemCols2 As Integer
			Public ColumnOrder() As Integer

			Friend Function Clone() As Object Implements ICloneable.Clone
				Dim copy As New AnalysisOptions
				copy.Active2 = Me.Active2
				copy.ItemName2 = Me.ItemName2
				If Not Me.DataTypes2 Is Nothing Then copy.DataTypes2 = DirectCast(Me.DataTypes2.Clone(), Integer())
				If Not Me.ColumnIds Is Nothing Then copy.ColumnIds = DirectCast(Me.ColumnIds.Clone(), Integer())
				If Not Me.ColumnFlags Is Nothing Then copy.ColumnFlags = DirectCast(Me.ColumnFlags.Clone(), Integer())
				copy.FirstStorageColumn2 = Me.FirstStorageColumn2
				copy.LastStorageColumn2 = Me.LastStorageColumn2
				copy.Weight = Me.Weight
				copy.NumItemCols2 = Me.NumItemCols2
				If Not Me.ColumnOrder Is Nothing Then copy.ColumnOrder = DirectCast(Me.ColumnOrder.Clone(), Integer())
				Return copy
			End Function

			''' <summary>
			''' Joins the fixed numbers 3, 4, 14, 15 and 19 with one table string between them and
			''' ends with another table string. The result does not depend on any field of the
			''' instance.
			''' </summary>
			Friend Function BuildLabel() As String
				Return CStr(3) & StringTable.ReadString(1454044) & CStr(4) & StringTable.ReadString(1454044) & CStr(14) & StringTable.ReadString(1454044) & CStr(15) & StringTable.ReadString(1454044) & CStr(19) & StringTable.ReadString(1454051)
			End Function

		End Structure

		''' <summary>
		''' Pairs an AnalysisOptions value with a BackgroundWorker that each instance creates for
		''' itself.
		''' </summary>
		Friend NotInheritable Class PendingEntry
			Friend CurrentItem As AnalysisOptions
			Friend Worker As New System.ComponentModel.BackgroundWorker

		End Class

		''' <summary>
		''' Does nothing when storage is inactive. Otherwise it writes the title to d's notes box,
		''' picks a five-column or three-column table, and adds one row per active item of the
		''' current set. Extra wrapped lines of an item's name go on continuation rows with blank
		''' cells, followed by a footer and a keep-together layout.
		''' </summary>
		Public Sub WriteReportHeader(ByRef d As ZENDEZO.PanelFrm, ByRef e As Reporting2.HeType, Optional g As String = "")
			Dim cc As Integer
			Dim HasMulticolumns As Boolean
			Dim VarNames() As String
			Dim NumVarNames1 As Integer
			Dim ItemValues() As Object
			Dim VarName As String
			Dim I As Integer

			If GlobalSettings.CurrentProcDataStorage.Active = False Then Exit Sub
			VarName = StringTable.ReadString(832388) & g

			With d
				StyleMapper.AppendLine(.RichTextBox_Notes, VarName)
			End With

			HasMulticolumns = False
			' One active item with more than one column is enough to switch the whole table to the
			' wide layout with first and last column entries.
			For cc = 1 To GlobalSettings.CurrentProcDataStorage.NumItemsAvailable
				With GlobalSettings.CurrentProcDataStorage.Sets(GlobalSettings.CurrentProcDataStorage.CurrentSet).Items(cc)
					If .Active = 1 Then
						If .NumItemCols > 1 Then HasMulticolumns = True
					End If
				End With
			Next

			If HasMulticolumns = True Then
				AutoReportModule.SetReportTitleOnly(VarName, 0, e)
				AutoReportModule.Invoke("", 0, StringTable.ReadString(488219), 0, StringTable.ReadString(280738), 0, StringTable.ReadString(488219), 0, StringTable.ReadString(280738), 0, e)
				AutoReportModule.Invoke("", 0, StringTable.ReadString(374969), 0, StringTable.ReadString(374969), 0, StringTable.ReadString(374969), 0, StringTable.ReadString(374969), 0, e)
				AutoReportModule.Invoke(StringTable.ReadString(1445961), 0, StringTable.ReadString(132686), 0, StringTable.ReadString(132686), 0, StringTable.ReadString(397575), 0, StringTable.ReadString(397575), 0, e)
			Else
				AutoReportModule.SetReportTitleOnly(VarName, 0, e)
				AutoReportModule.Invoke("", 0, StringTable.ReadString(374969), 0, StringTable.ReadString(374969), 0, e)
				AutoReportModule.Invoke(StringTable.ReadString(1445961), 0, StringTable.ReadString(132686), 0, StringTable.ReadString(397575), 0, e)
			End If

			ReDim ItemValues(0)
			ReDim VarNames(0)
			For cc = 1 To GlobalSettings.CurrentProcDataStorage.NumItemsAvailable
				With GlobalSettings.CurrentProcDataStorage.Sets(GlobalSettings.CurrentProcDataStorage.CurrentSet).Items(cc)
					If .Active = 1 Then
						If HasMulticolumns = True Then
							' The wrap width comes from the default font size divided by 3,
							' narrower than the divide-by-2 width used in the three-column layout.
							AutoReportModule.WrapLines(.ItemName, ChartHelpers.ToPrintUnitsRounded(AutoReportModule.GetDefaultFontSize() / 3), NumVarNames1, VarNames, 3, Drawing.FontStyle.Regular, "")
							ReDim ItemValues(5)
							ItemValues(1) = VarNames(1)
							ItemValues(2) = .FirstStorageColumn
							' For a single-column item, where First and Last are both 7, cells 3
							' and 5 stay Nothing, so the end-column entries print blank.
							If .LastStorageColumn > .FirstStorageColumn Then
								ItemValues(3) = .LastStorageColumn
							End If
							' When columns were renamed, the stored names are shown. Otherwise a
							' label is generated from the column number.
							If GlobalSettings.CurrentProcDataStorage.inRenameColumns = True Then
								ItemValues(4) = .ColumnNames(1)
							Else
								ItemValues(4) = FormatValueLabel(0, 0, 0, .FirstStorageColumn)
							End If
							If .LastStorageColumn > .FirstStorageColumn Then
								If GlobalSettings.CurrentProcDataStorage.inRenameColumns = True Then
									ItemValues(5) = .ColumnNames(.NumItemCols)
								Else
									ItemValues(5) = FormatValueLabel(0, 0, 0, .LastStorageColumn)
								End If
							End If
							AutoReportModule.AppendValues(ItemValues(1), 0, ItemValues(2), 0, ItemValues(3), 0, ItemValues(4), 0, ItemValues(5), 0, e, "", 0)
							If NumVarNames1 > 1 Then
								For I = 2 To NumVarNames1
									AutoReportModule.AppendValues(VarNames(I), 0, "", 0, "", 0, "", 0, "", 0, e, "", 0)
								Next
							End If
						Else
							AutoReportModule.WrapLines(.ItemName, ChartHelpers.ToPrintUnitsRounded(AutoReportModule.GetDefaultFontSize() / 2), NumVarNames1, VarNames, 3, Drawing.FontStyle.Regular, "")
							ReDim ItemValues(5)
							ItemValues(1) = VarNames(1)
							ItemValues(2) = .FirstStorageColumn
							If GlobalSettings.CurrentProcDataStorage.inRenameColumns = True Then
								ItemValues(3) = .ColumnNames(1)
							Else
								ItemValues(3) = FormatValueLabel(0, 0, 0, .FirstStorageColumn)
							End If
							AutoReportModule.AppendValues(ItemValues(1), 0, ItemValues(2), 0, ItemValues(3), 0, e, "", 0)
							If NumVarNames1 > 1 Then
								For I = 2 To NumVarNames1
									AutoReportModule.AppendValues(VarNames(I), 0, "", 0, "", 0, e, "", 0)
								Next
							End If
						End If

					End If
				End With
			Next

			' The footer text depends on whether exactly one item is active and, in that case, on
			' the layout.
			If GlobalSettings.CurrentProcDataStorage.NumItemsActive = 1 Then
				If HasMulticolumns = True Then
					AutoReportModule.AddFooterText(StringTable.ReadString(1445984), 0, e, 0)
				Else
					AutoReportModule.AddFooterText(StringTable.ReadString(1446140), 0, e, 0)
				End If
			Else
				AutoReportModule.AddFooterText(StringTable.ReadString(1446294), 0, e, 0)
			End If

			Call AutoReportModule.ApplyKeepTogetherLayout(e, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
		End Sub

		''' <summary>
		''' For every active item in every set, compares the type each stored DataTypes entry
		''' expects with the current type of its sheet column. On a mismatch it reapplies the stored
		''' type and sets e to True. e is never set to False here, so the caller must initialise it.
		''' </summary>
		Friend Sub CheckDataTypes(ByRef d As ProcDataStorageType, ByRef e As Boolean)
			Dim j As ZENDEZO.Enums._DataType
			Dim coltype As New AppEnums.VarInfoType
			Dim x As Boolean

			' Saves the loaded flag so it can be restored after FlagEvent and the flag are held
			' True during the updates.
			x = AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag
			AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = True
			AppHost.ActiveDataFactory.GetActiveForm().FlagEvent = True

			'make sure has correct information as to whether data columns that can bne missing contain alphas or not
			For setnum As Int32 = 1 To d.NumSets
				For ItemNum = 1 To d.NumItemsAvailable
					With d.Sets(setnum).Items(ItemNum)
						If .Active = 1 Then
							For Col = 1 To .NumItemCols
								' Item columns map onto consecutive sheet columns. With
								' FirstStorageColumn 10, item column 3 is sheet column 12.
								j = CType(GetDataType(.FirstStorageColumn + Col - 1), ZENDEZO.Enums._DataType)
								' coltype is reused across iterations, and only its DataType is
								' set before each ApplyVarInfoField call.
								coltype.DataType = .DataTypes(Col)
								If j <> coltype.DataType Then
									Call ApplyVarInfoField(AppEnums.SettingKey.Two, .FirstStorageColumn + Col - 1, coltype)
									e = True
								End If
							Next
						End If
					End With
				Next
			Next

			AppHost.ActiveDataFactory.GetActiveForm().FlagEvent = False
			AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = x
		End Sub

		''' <summary>
		''' Sets the loaded flag to False while cells are written and to True afterwards; it does
		''' not restore the earlier value.
		''' </summary>
		Friend Sub RestoreStoredData(ByRef d As ProcDataStorageType)

			AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = False

			' Col1 starts one before inFirstStorageColumn and is incremented first. With
			' inFirstStorageColumn 5, storage column 3 lands in sheet column 7.
			Dim Col1 As Int32 = d.inFirstStorageColumn - 1

			For Col = 1 To d.TotalStorageCols
				Col1 += 1
				For Row1 = 1 To d.TotalStorageRows
					' Rows never stored are skipped, so their sheet cells keep whatever they
					' already held.
					If d.RowStored(Row1) = True Then
						WriteCellValue(AppHost.ActiveDataFactory.GetActiveForm().GetSpreadSheet().ActiveSheet, Row1, Col1, d.StorageData(Row1, Col))
					End If
				Next
			Next

			AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = True
			' When filter or recalculation events are pending, re-evaluates rows 1 to
			' TotalStorageRows across the restored column span.
			If AppHost.ActiveDataFactory.GetActiveForm().FilterState.FlagCalcDataEvent = True Or AppHost.ActiveDataFactory.GetActiveForm().ColumnInfoTable.FlagRecalcEvent = True Then
				Dim Changed As Boolean = FilterEvaluator.TryApplyRowChanges(1, d.TotalStorageRows, d.inFirstStorageColumn, d.inFirstStorageColumn + d.TotalStorageCols - 1, False, True)
			End If

		End Sub

		''' <summary>
		''' Each optional pass, renaming and then notes, raises the loaded flag and puts back the
		''' value saved at entry. Autofitting runs after the flag is restored.
		''' </summary>
		Friend Sub ApplyColumnsAndNotes(ByRef d As ProcDataStorageType)
			Dim GrdFrmShow As Boolean
			Dim ItemNum As Int32
			Dim ItmColNum As Int32
			Dim Col As Int32
			Dim ColNum1 As Int32
			Dim coltype1 As New AppEnums.VarInfoType
			Dim setnum As Int32

			GrdFrmShow = AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag

			If d.inRenameColumns = True Then
				AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = True
				For setnum = 1 To d.NumSets
					For ItemNum = 1 To d.NumItemsAvailable
						With d.Sets(setnum).Items(ItemNum)
							If .Active = 1 Then
								For ItmColNum = 1 To .NumItemCols
									' Same mapping as in CheckDataTypes: item column n is sheet
									' column FirstStorageColumn + n - 1.
									ColNum1 = .FirstStorageColumn + ItmColNum - 1
									UpdateVariableCell(ColNum1, True, False, .ColumnNames(ItmColNum), True, True)
								Next
							End If
						End With
					Next
				Next
				AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = GrdFrmShow
				For Col = 1 To d.TotalStorageCols
					AutoFitColumn(d.inFirstStorageColumn + Col - 1, False)
				Next
			End If

			If d.inWriteNotes = True Then
				AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = True
				For setnum = 1 To d.NumSets
					For ItemNum = 1 To d.NumItemsAvailable
						With d.Sets(setnum).Items(ItemNum)
							If .Active = 1 Then
								For ItmColNum = 1 To .NumItemCols
									' Only Note is filled in before each ApplyVarInfoField call
									' with SettingKey.Seven.
									coltype1.Note = .ColumnNotes(ItmColNum)
									ApplyVarInfoField(AppEnums.SettingKey.Seven, .FirstStorageColumn + ItmColNum - 1, coltype1)
								Next
							End If
						End With
					Next
				Next
				AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag = GrdFrmShow
			End If

		End Sub

		''' <summary>
		''' The row is the absolute value of e, and the column is the absolute value of the item's
		''' FirstDataColumn plus offset i. Example on empty storage: e = 3, FirstDataColumn 2 and i
		''' = 1 target cell (3,3). The totals become 3 and 3, RowStored is redimensioned to 13, and
		''' ResizePreserve receives 13 and 13.
		''' </summary>
		Public Sub StoreValue(ByVal d As Object, ByVal e As Integer, ByVal g As Int32, Optional ByVal i As Int32 = 0)
			Dim MaxStorageRows, MaxStorageCols As Int32
			Dim FirstRows As Boolean
			Dim FirstCols As Boolean

			MaxStorageRows = Math.Abs(e)
			MaxStorageCols = Math.Abs(GlobalSettings.CurrentProcDataStorage.Sets(GlobalSettings.CurrentProcDataStorage.CurrentSet).Items(g).FirstDataColumn + i)

			' Both flags start True when no matrix exists yet, so the first call allocates even if
			' the stored totals are not exceeded.
			FirstRows = GlobalSettings.CurrentProcDataStorage.StorageData Is Nothing
			FirstCols = GlobalSettings.CurrentProcDataStorage.StorageData Is Nothing

			If MaxStorageRows > GlobalSettings.CurrentProcDataStorage.TotalStorageRows Then
				GlobalSettings.CurrentProcDataStorage.TotalStorageRows = MaxStorageRows
				If GlobalSettings.CurrentProcDataStorage.StorageData IsNot Nothing Then
					' The totals grow, but a resize is requested only when the existing bound is
					' too small. With bound 13, row 8 causes no resize.
					FirstRows = MaxStorageRows > GlobalSettings.CurrentProcDataStorage.StorageData.GetUpperBound(0)
				Else
					FirstRows = True
				End If
			End If

			If MaxStorageCols > GlobalSettings.CurrentProcDataStorage.TotalStorageCols Then
				GlobalSettings.CurrentProcDataStorage.TotalStorageCols = MaxStorageCols
				If GlobalSettings.CurrentProcDataStorage.StorageData IsNot Nothing Then
					FirstCols = MaxStorageCols > GlobalSettings.CurrentProcDataStorage.StorageData.GetUpperBound(1)
				Else
					FirstCols = True
				End If
			End If

			If FirstRows = True Then
				' ReDim Preserve keeps the existing row flags. This happens only when rows
				' overflow, so a column-only growth leaves RowStored alone.
				ReDim Preserve GlobalSettings.CurrentProcDataStorage.RowStored(MaxStorageRows + 10)
			End If

			If FirstRows Or FirstCols Then
				Dim UpperBound, LowerBound As Int32

				' The dimension that did not overflow keeps its current bound when the matrix is
				' resized.
				If GlobalSettings.CurrentProcDataStorage.StorageData IsNot Nothing Then
					UpperBound = GlobalSettings.CurrentProcDataStorage.StorageData.GetUpperBound(0)
					LowerBound = GlobalSettings.CurrentProcDataStorage.StorageData.GetUpperBound(1)
				End If

				If FirstRows Then
					UpperBound = GlobalSettings.CurrentProcDataStorage.TotalStorageRows + 10
				End If
				If FirstCols Then
					LowerBound = GlobalSettings.CurrentProcDataStorage.TotalStorageCols + 10
				End If
				ColorPalette.ResizePreserve(UpperBound, LowerBound, GlobalSettings.CurrentProcDataStorage.StorageData)
			End If

			GlobalSettings.CurrentProcDataStorage.RowStored(MaxStorageRows) = True
			GlobalSettings.CurrentProcDataStorage.StorageData(MaxStorageRows, MaxStorageCols) = d
		End Sub

		Public Sub StoreDouble(ByVal d As Double, ByVal e As Integer, ByVal g As Int32, Optional ByVal i As Int32 = 0)
			Dim j As Object
			' The value -1.7E+308 is stored as Nothing instead of a number. Any other value is
			' boxed and stored as is.
			If d = -1.7E+308 Then j = Nothing Else j = d
			StoreValue(j, e, g, i)
		End Sub

		''' <summary>
		''' Boxes the integer and stores it with the same row and column rules as StoreValue.
		''' </summary>
		Public Sub StoreInteger(ByVal d As Integer, ByVal e As Integer, ByVal g As Int32, Optional ByVal i As Int32 = 0)
			Dim j As Object = d
			StoreValue(j, e, g, i)
		End Sub

	End Module

End Namespace
