' Works out where a reporting procedure's output columns go, one set at a time, inside a cloneable
' structure that keeps its state between calls. The first call to InitializeStorage reads panel
' switches to find the active items, the first storage column and the number of sets. Every call
' then fills Sets(CurrentSet) with item names, headings, data types and notes, and hands out
' consecutive column ranges by growing TotalStorageCols. Later calls advance CurrentSet, so
' callers invoke it once per set, in order. After ReviewItemsToStore succeeds, the first call also
' sizes RowStored and StorageData for all sets.
Namespace Reporting
Partial Module ProcDataHelpers
	Partial Structure ProcDataStorageType
		Implements System.ICloneable


#Region "InitializeStorage"

		''' <summary>
		''' PnlObj is indexed by the positions in deladvItems and by the switch arguments, and a
		''' switch is on when its V(0) equals 1. Item arrays are 1-based, so item i reads
		''' deladvItems(i - 1). Failures are reported through FormError.
		''' </summary>
		Friend Sub InitializeStorage(ByVal deladvItems() As Integer, ByVal inDefaultNumAdditionalItemCols() As Integer, ByVal inNumSets As Integer, ByVal inBaseColumnName As String, ByVal inSubtitleText As String, ByVal inStorageLocationTypeSwitch As Integer, ByVal inRelativeStorageSwitch As Integer, ByVal inRelativeStorageColumnIndex As Integer, ByVal inFirstStorageColumnIndex As Integer, ByVal inClearDataSwitch As Integer, ByVal inUseHeadings As Integer, ByVal inWriteNotesSwitch As Integer, ByVal inSingleSetSwitch As Integer, ByVal inItemNames() As String, ByVal inItemHeadings() As String, ByVal inItemDataTypes() As String, ByRef PnlObj() As Reporting2.PanelObjType, Optional ByVal inGrpTitle As String = "")
			Dim ProcEnabled As Boolean = ItemIsActive(1)
			Dim AdditionalItemNames() As String
			Dim AdditionalItemDataTypes() As String
			Dim ItemLabels() As String
			Dim AdditionalItemHeadings() As String
			' Grouping counts only when it is switched on, has an active setting above zero and
			' uses group values; And evaluates all three terms.
			Dim GroupByActive As Boolean = AppHost.Forms.GetActiveForm().GroupSettings.GroupByON And AppHost.Forms.GetActiveForm().GroupSettings.Active > 0 And AppHost.Forms.GetActiveForm().GroupSettings.GroupByValuesUsed
			Dim NumAdditionalItemNamesType As Integer
			Dim NumAdditionalItemCommasType As Integer
			Dim GrpTitleNumAdditionalItemCommas As Integer
			Dim NumAdditionalItemHeadingsType As Integer
			Dim SingleSetData As Boolean
			' This is re-read on every call. With a zero switch index, SingleSetData stays False,
			' so grouped runs get one set per break.
			If inSingleSetSwitch <> 0 Then
				SingleSetData = CBool(PnlObj(inSingleSetSwitch).V(0) = 1)
			End If
			Dim i As Integer
			Dim i1 As Integer
			Dim xs As Integer
			Dim ColAbs As Integer
			Dim x As Integer

			If Initialized = False Then
				ProcIdNum = GlobalSettings.UpdateStatusCode
				NumItemsAvailable = deladvItems.Length
				For i1 = 1 To NumItemsAvailable
					If PnlObj(deladvItems(i1 - 1)).V(0) = 1 Then
						NumItemsActive = NumItemsActive + 1
						Active = True
					End If
				Next i1
				' With no active item, Initialized is set and every later call returns at the
				' Active check.
				If Active = False Then
					Initialized = True
					Exit Sub
				End If

				inStorageLocationType = CInt(PnlObj(inStorageLocationTypeSwitch).V(0))
				Select Case inStorageLocationType
					Case 0
						' Type 0 appends after the sheet's last effective column, and the relative
						' switch adds the absolute offset. For example, 8 columns with an offset
						' of -2 gives column 11.
						inFirstStorageColumn = GetEffectiveColumnCount() + 1
						If PnlObj(inRelativeStorageSwitch).V(0) = 1 Then
							inFirstStorageColumn = CInt(inFirstStorageColumn + Math.Abs(SpecialFunctions.ToDouble2(PnlObj(inRelativeStorageColumnIndex).V(0))))
						End If
					Case 1
						inFirstStorageColumn = SpecParser.ParseSingleIndex(0, Trim(CStr(PnlObj(inFirstStorageColumnIndex).V(0))))
						' An index that parses to 0 falls back to appending and records an error,
						' which stops the method before ReviewItemsToStore.
						If inFirstStorageColumn = 0 Then
							inFirstStorageColumn = GetEffectiveColumnCount() + 1
							FormError = StringTable.ReadString(1454056)
						End If
				End Select

				NumSets = inNumSets
				' A count of 0 means one set. When each group gets its own set, the count is
				' multiplied by the breaks, so 2 sets and 3 breaks give 6. Sets is then used from
				' index 1.
				If NumSets = 0 Then NumSets = 1
				If GroupByActive AndAlso Not SingleSetData Then
					NumSets = NumSets * AppHost.Forms.GetActiveForm().GroupSettings.Bp.NumBreaks
				End If
				ReDim Sets(NumSets)

				CurrentSet = 1

				inRenameColumns = CBool(PnlObj(inUseHeadings).V(0) = 1)
				' This private copy of the row names collects upper-cased column names as they are
				' assigned.
				CapVarNames = CType(GlobalSettings.RowNames.Clone, String())
				inClearData = CBool(PnlObj(inClearDataSwitch).V(0) = 1)
				inWriteNotes = CBool(PnlObj(inWriteNotesSwitch).V(0) = 1)

			Else
				If Active = False Then Exit Sub
				' Later calls move to the next set. With grouping and single-set data, going past
				' NumSets wraps back to 1 and sets SetsSetupComplete, after which calls do
				' nothing.
				CurrentSet = CurrentSet + 1

				If GroupByActive = True Then
					If SingleSetData = True Then
						If CurrentSet > NumSets Then
							CurrentSet = 1
							SetsSetupComplete = True
						End If
						If SetsSetupComplete = True Then Exit Sub
					End If
				End If

			End If
			'Setup for new set
			Sets(CurrentSet).FirstSetDataColumn = 1 + TotalStorageCols
			' Like FirstSetDataColumn above, this starts after all columns given to earlier sets,
			' shifted by the first storage column.
			Sets(CurrentSet).FirstSetStorageColumn = inFirstStorageColumn + TotalStorageCols
			ReDim Sets(CurrentSet).Items(NumItemsAvailable)
			' These arrays are passed ByVal, so ReDim Preserve rebinds only the local variable,
			' and the captions filled in stay within this call.
			ReDim Preserve inItemNames(NumItemsAvailable)
			For i = 1 To NumItemsAvailable
				If inItemNames(i) = "" Then
					inItemNames(i) = PnlObj(deladvItems(i - 1)).LblCaptionOut
				End If
			Next

			ReDim Preserve inItemHeadings(NumItemsAvailable)
			For i = 1 To NumItemsAvailable
				If inItemHeadings(i) = "" Then
					inItemHeadings(i) = PnlObj(deladvItems(i - 1)).LblCaptionOut
				End If
			Next

			ReDim Preserve inItemDataTypes(NumItemsAvailable)

			ReDim Preserve inDefaultNumAdditionalItemCols(NumItemsAvailable)
			For i = 1 To NumItemsAvailable
				If inDefaultNumAdditionalItemCols(i) = 0 Then
					inDefaultNumAdditionalItemCols(i) = 1
				End If
			Next

			ReDim AdditionalItemNames(0)
			ReDim AdditionalItemHeadings(0)
			ReDim AdditionalItemDataTypes(0)
			ReDim ItemLabels(0)
			' A group title supplies item labels from the left. Its split count marks how many it
			' filled, and the rest come from panel captions: with a two-part title and four items,
			' items 3 and 4 use captions.
			If inGrpTitle = "" Then
				GrpTitleNumAdditionalItemCommas = 0
			Else
				GrpTitleNumAdditionalItemCommas = SeriesModule.SplitByAnyChar(inGrpTitle, StringTable.ReadString(279731), ItemLabels)
			End If

			ReDim Preserve ItemLabels(NumItemsAvailable)

			For i = GrpTitleNumAdditionalItemCommas + 1 To NumItemsAvailable
				ItemLabels(i) = PnlObj(deladvItems(i - 1)).LblCaptionOut
			Next

			For x = 1 To NumItemsAvailable
				With Sets(CurrentSet).Items(x)
					.ItemName = ItemLabels(x)
					.NumItemCols = inDefaultNumAdditionalItemCols(x)
					ReDim .ColumnNames(.NumItemCols)
					ReDim .ColumnNotes(.NumItemCols)
					ReDim .DataTypes(.NumItemCols)

					' If there is one name piece and several columns, every column gets that name
					' plus a numbered suffix. Otherwise only columns past the given pieces are
					' numbered from the item label. Preserve pads or truncates to NumItemCols.
					NumAdditionalItemNamesType = SeriesModule.SplitByAnyChar(inItemNames(x), StringTable.ReadString(279731), AdditionalItemNames)

					ReDim Preserve AdditionalItemNames(.NumItemCols)
					If .NumItemCols > 1 Then
						If NumAdditionalItemNamesType = 1 Then
							For xs = 1 To .NumItemCols
								AdditionalItemNames(xs) = inItemNames(x) + StringTable.ReadString(78470) + CStr(xs)
							Next
						Else
							For xs = NumAdditionalItemNamesType + 1 To .NumItemCols
								AdditionalItemNames(xs) = .ItemName & StringTable.ReadString(78470) & CStr(xs)
							Next
						End If
					End If

					' Headings follow the same rule, but generated missing headings take the item
					' label rather than the heading text.
					NumAdditionalItemHeadingsType = SeriesModule.SplitByAnyChar(inItemHeadings(x), StringTable.ReadString(279731), AdditionalItemHeadings)

					ReDim Preserve AdditionalItemHeadings(.NumItemCols)
					If .NumItemCols > 1 Then
						If NumAdditionalItemHeadingsType = 1 Then
							For xs = 1 To .NumItemCols
								AdditionalItemHeadings(xs) = inItemHeadings(x) + StringTable.ReadString(50523) + CStr(xs)
							Next
						Else
							For xs = NumAdditionalItemHeadingsType + 1 To .NumItemCols
								AdditionalItemHeadings(xs) = .ItemName & StringTable.ReadString(78470) & CStr(xs)
							Next
						End If
					End If

					NumAdditionalItemCommasType = SeriesModule.SplitByAnyChar(inItemDataTypes(x), StringTable.ReadString(279731), AdditionalItemDataTypes)

					' Data type entries that are missing or not numeric fall back to
					' Values.DataKind.Primary.
					ReDim Preserve AdditionalItemDataTypes(.NumItemCols)
					For xs = 1 To .NumItemCols
						If IsNumeric(AdditionalItemDataTypes(xs)) = True Then
							.DataTypes(xs) = CInt(AdditionalItemDataTypes(xs))
						Else
							.DataTypes(xs) = Values.DataKind.Primary
						End If
					Next
					For ColAbs = 1 To .NumItemCols
						' Notes are built only for columns with a heading. They contain the
						' procedure name, the subtitle when more than one set was requested, the
						' active filter, the grouping details and the skin name, in that order.
						If AdditionalItemHeadings(ColAbs) <> "" Then
							.ColumnNotes(ColAbs) = AdditionalItemHeadings(ColAbs) + StringTable.ReadString(1454157) + GlobalSettings.ProcedureEntries(ProcIdNum).ProcName + StringTable.ReadString(1454192)
							If inNumSets > 1 And Trim(inSubtitleText) <> "" Then
								.ColumnNotes(ColAbs) = .ColumnNotes(ColAbs) + StringTable.ReadString(1106020) + Trim(inSubtitleText)
							End If
							.ColumnNotes(ColAbs) = .ColumnNotes(ColAbs) + StringTable.ReadString(201514)

							If AppHost.Forms.GetActiveForm().FilterState.FilterOn And AppHost.Forms.GetActiveForm().FilterState.FilterActive Then
								.ColumnNotes(ColAbs) = .ColumnNotes(ColAbs) + StringTable.ReadString(1454213) + AppHost.Forms.GetActiveForm().FilterState.CurrentFilter.Statement + StringTable.ReadString(201514)
							End If

							If GroupByActive = True Then
								.ColumnNotes(ColAbs) = .ColumnNotes(ColAbs) + StringTable.ReadString(1454308) + AppHost.Forms.GetActiveForm().GroupSettings.GroupByColumnList + StringTable.ReadString(201514)
								If SingleSetData Then
									.ColumnNotes(ColAbs) = .ColumnNotes(ColAbs) + StringTable.ReadString(1454429)
								Else
									.ColumnNotes(ColAbs) = .ColumnNotes(ColAbs) + StringTable.ReadString(1454561) + AppHost.Forms.GetActiveForm().GroupSettings.GroupStrings(AppHost.Forms.GetActiveForm().GroupSettings.GroupIndex) + StringTable.ReadString(201514)
								End If
							End If

							.ColumnNotes(ColAbs) = .ColumnNotes(ColAbs) + StringTable.ReadString(1454646) + GlobalSettings.DefaultSkinName
						End If

						' Only non-empty names get group text, and they get the base-name prefix
						' only when inNumSets exceeds 1.
						If AdditionalItemNames(ColAbs) <> "" Then

							If GroupByActive = True Then
								If SingleSetData Then
									AdditionalItemNames(ColAbs) = AdditionalItemNames(ColAbs) + StringTable.ReadString(1454679) + AppHost.Forms.GetActiveForm().GroupSettings.GroupByColumnList
								Else
									AdditionalItemNames(ColAbs) = AdditionalItemNames(ColAbs) + StringTable.ReadString(121311) + AppHost.Forms.GetActiveForm().GroupSettings.GroupStrings(AppHost.Forms.GetActiveForm().GroupSettings.GroupIndex)
								End If
							End If
							If inNumSets > 1 And Trim(inBaseColumnName) <> "" Then
								AdditionalItemNames(ColAbs) = Trim(inBaseColumnName) + StringTable.ReadString(50523) + AdditionalItemNames(ColAbs)
							End If
							' The replacements run in sequence, each on the previous result, so
							' reordering them can change the final name.
							.ColumnNames(ColAbs) = AdditionalItemNames(ColAbs)
							.ColumnNames(ColAbs) = Replace(.ColumnNames(ColAbs), StringTable.ReadString(201514), "")
							.ColumnNames(ColAbs) = Replace(.ColumnNames(ColAbs), StringTable.ReadString(201028), "")
							.ColumnNames(ColAbs) = Replace(.ColumnNames(ColAbs), StringTable.ReadString(37525), "")
							.ColumnNames(ColAbs) = Replace(.ColumnNames(ColAbs), StringTable.ReadString(37224), "")
							.ColumnNames(ColAbs) = Replace(.ColumnNames(ColAbs), StringTable.ReadString(424612), "")
							.ColumnNames(ColAbs) = Replace(.ColumnNames(ColAbs), StringTable.ReadString(279562), "")
							.ColumnNames(ColAbs) = Replace(.ColumnNames(ColAbs), StringTable.ReadString(424615), "")
							.ColumnNames(ColAbs) = Replace(.ColumnNames(ColAbs), StringTable.ReadString(388013), "")
							.ColumnNames(ColAbs) = Replace(.ColumnNames(ColAbs), StringTable.ReadString(388013), "")
							.ColumnNames(ColAbs) = Replace(.ColumnNames(ColAbs), StringTable.ReadString(1753), StringTable.ReadString(50523))
							.ColumnNames(ColAbs) = Replace(.ColumnNames(ColAbs), StringTable.ReadString(295317), StringTable.ReadString(50523))
							.ColumnNames(ColAbs) = Replace(.ColumnNames(ColAbs), StringTable.ReadString(388185), "")
							.ColumnNames(ColAbs) = Replace(.ColumnNames(ColAbs), Values.SecondaryText, StringTable.ReadString(50523))
							.ColumnNames(ColAbs) = Replace(.ColumnNames(ColAbs), Values.PrimaryText, "")
							.ColumnNames(ColAbs) = Replace(.ColumnNames(ColAbs), StringTable.ReadString(37484), "")
							.ColumnNames(ColAbs) = Replace(.ColumnNames(ColAbs), StringTable.ReadString(437982), StringTable.ReadString(50523))
							.ColumnNames(ColAbs) = Replace(.ColumnNames(ColAbs), StringTable.ReadString(397909), StringTable.ReadString(50523))
							.ColumnNames(ColAbs) = Replace(.ColumnNames(ColAbs), StringTable.ReadString(397904), StringTable.ReadString(50523))
							.ColumnNames(ColAbs) = Replace(.ColumnNames(ColAbs), StringTable.ReadString(956787), StringTable.ReadString(50523))
							.ColumnNames(ColAbs) = Replace(.ColumnNames(ColAbs), StringTable.ReadString(956782), StringTable.ReadString(50523))
							.ColumnNames(ColAbs) = Replace(.ColumnNames(ColAbs), StringTable.ReadString(566560), StringTable.ReadString(50523))
							.ColumnNames(ColAbs) = Replace(.ColumnNames(ColAbs), StringTable.ReadString(241810), StringTable.ReadString(50523))
							.ColumnNames(ColAbs) = Replace(.ColumnNames(ColAbs), StringTable.ReadString(244249), StringTable.ReadString(50523))
							.ColumnNames(ColAbs) = Replace(.ColumnNames(ColAbs), StringTable.ReadString(244246), StringTable.ReadString(50523))
							.ColumnNames(ColAbs) = Trim(.ColumnNames(ColAbs))
						End If
					Next

					' Only switched-on items claim columns. With a first storage column of 10 and
					' a TotalStorageCols of 0, a two-column item takes data columns 1–2 and
					' storage columns 10–11, and the next one-column item takes data column 3 and
					' storage column 12.
					If PnlObj(deladvItems(x - 1)).V(0) = 1 Then
						.Active = 1
						.FirstDataColumn = TotalStorageCols + 1
						TotalStorageCols = TotalStorageCols + .NumItemCols
						Sets(CurrentSet).NumSetColumns += .NumItemCols
						.LastDataColumn = TotalStorageCols
						.FirstStorageColumn = inFirstStorageColumn + .FirstDataColumn - 1
						.LastStorageColumn = inFirstStorageColumn + .LastDataColumn - 1
						For ColAbs = 1 To .NumItemCols
							Dim ColRel As Integer
							ColRel = .FirstStorageColumn + ColAbs - 1
							' Each name goes to MakeUniqueName together with CapVarNames. Columns
							' up to FirstRowIndex are then recorded there in upper case, so later
							' columns and later sets see names already assigned.
							MakeUniqueName(.ColumnNames(ColAbs), ColRel, False, GlobalSettings.FirstRowIndex, CapVarNames, False)
							If ColRel <= GlobalSettings.FirstRowIndex Then
								CapVarNames(ColRel) = UCase(.ColumnNames(ColAbs))
							End If
						Next
					End If

				End With
			Next x
			' An early exit leaves Initialized False, so the next call runs the first-call setup
			' again.
			If FormError <> "" Then
				Exit Sub
			End If

			ReviewItemsToStore()
			If FormError <> "" Then
				Exit Sub
			End If

			' The buffers are sized once, as row count by TotalStorageCols * NumSets, taking the
			' first set's column total for every set. For example, 3 columns and 4 sets give 12.
			If Initialized = False Then
				ReDim RowStored(AppHost.Forms.GetActiveForm().GetDataSheet().NonEmptyRowCount)

				ColorPalette.CreateStorageOneD(AppHost.Forms.GetActiveForm().GetDataSheet().NonEmptyRowCount, TotalStorageCols * NumSets, StorageData)
			End If
			Initialized = True

		End Sub

#End Region

	End Structure
End Module
End Namespace
