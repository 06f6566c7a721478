' Fills the number-format dialog's example labels and its grid of value labels. UpdateFormatLabels
' and ShowDateFormatSamples take fixed sample values, pick branches by the FormatSettings
' category, and show the samples both raw and formatted. The custom-label and data-format
' categories get their own text. The grid is a two-column sheet set up by InitializeLabelSheet.
' FillDistinctValues fills its first column with the distinct values of one data-sheet column,
' while ReadValueLabelsFromSheet and WriteValueLabelsToSheet copy value/label pairs between the
' sheet and a ValueLabelListType whose arrays start at index 1.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class NumberFormatFrm
	Inherits System.Windows.Forms.Form

#Region " Storage for Settings "

#End Region

#Region " Global Storage "

#End Region

#Region " Examples "

	''' <summary>
	''' Picks a positive, a negative and a zero sample for the number category. It shows them raw in
	''' PositiveLabel/MinLabel/SpinLabel and formatted in ExampleLabel/NoteLabel/CaptionLabel. Any
	''' exception ends the update and keeps the labels set so far.
	''' </summary>
	Private Sub UpdateFormatLabels()

		Dim Value1 As Double
		Dim Value2 As Double
		Dim Value3 As Double
		Dim DecimalsS As String

		Try

			' The third sample is zero in every category, so CaptionLabel always shows how zero is
			' formatted.
			Value3 = 0
			Select Case FormatSettings.NumFormatCategory
				Case Enums._NumFormatCategory.Number, _
					Enums._NumFormatCategory.Currency, _
					Enums._NumFormatCategory.Scientific
					Value1 = 12345.678901
					Value2 = -98765.432109
					DecimalsS = StringTable.ReadString(450620)
				Case Enums._NumFormatCategory.Percentage
					Value1 = 0.98765432
					Value2 = -0.12345678
					DecimalsS = StringTable.ReadString(450620)
				Case Enums._NumFormatCategory.Special
					Value1 = 123456789
					Value2 = -987654321
					' Special, custom, data-format and custom-label samples leave DecimalsS empty,
					' so the DecimalsAuto step at the end adds nothing for them.
					DecimalsS = ""
				Case Enums._NumFormatCategory.Custom, _
					Enums._NumFormatCategory.None, _
					Enums._NumFormatCategory.DataFormat
					Value1 = 12345.678901
					Value2 = -98765.432109
					DecimalsS = ""
				Case Enums._NumFormatCategory.CustomLabels
					Value1 = 1
					Value2 = -1
					DecimalsS = ""
			End Select

			MinusLabel.Text = StringTable.ReadString(380768)
			MaxLabel.Text = StringTable.ReadString(380787)
			StepLabel.Text = StringTable.ReadString(379845)

			' CStr gives the unformatted value, e.g. 12345.678901 for the Number sample, shown
			' next to its formatted form.
			PositiveLabel.Text = CStr(Value1)
			MinLabel.Text = CStr(Value2)
			SpinLabel.Text = CStr(Value3)

			PrefixLabel.Text = StringTable.ReadString(444544)
			SuffixLabel.Text = StringTable.ReadString(444544)
			HelpLabel.Text = StringTable.ReadString(444544)

			' Custom labels have no numeric preview, so the samples are blanked and the three
			' captions switch to text that depends on whether value labels are on.
			If FormatSettings.NumFormatCategory = Enums._NumFormatCategory.CustomLabels Then

				PositiveLabel.Text = ""
				MinLabel.Text = ""
				SpinLabel.Text = ""
				PrefixLabel.Text = ""
				SuffixLabel.Text = ""
				HelpLabel.Text = ""

				If FormatSettings.NumValueLabelsType = LegendStructures.LabelsSource.[On] Then
					MinusLabel.Text = StringTable.ReadString(450693)
					MaxLabel.Text = StringTable.ReadString(450859)
					StepLabel.Text = StringTable.ReadString(451027)
				Else
					MinusLabel.Text = StringTable.ReadString(451181)
					MaxLabel.Text = StringTable.ReadString(451349)
					StepLabel.Text = StringTable.ReadString(451531)
				End If
				ExampleLabel.Text = ""
				NoteLabel.Text = ""
				CaptionLabel.Text = ""

			ElseIf FormatSettings.NumFormatCategory = Enums._NumFormatCategory.DataFormat Then

				' For Tertiary data the samples are shown with CStr; any other kind goes through
				' FormatByVariantType with VarFormat.
				If FormatSettings.VarDataType = Values.DataKind.Tertiary Then
					ExampleLabel.Text = CStr(Value1) & StringTable.ReadString(451695)
					NoteLabel.Text = CStr(Value2)
					CaptionLabel.Text = CStr(Value3)
				Else
					ExampleLabel.Text = ListSamples.FormatByVariantType(Value1, FormatSettings.VarFormat, FormatSettings.VarDataType) & StringTable.ReadString(451695)
					NoteLabel.Text = ListSamples.FormatByVariantType(Value2, FormatSettings.VarFormat, FormatSettings.VarDataType)
					CaptionLabel.Text = ListSamples.FormatByVariantType(Value3, FormatSettings.VarFormat, FormatSettings.VarDataType)
				End If

			Else

				' E.g. for Percentage, 0.98765432 is formatted with OutNumberFormatString, and
				' NoteLabel shows -0.12345678 the same way.
				ExampleLabel.Text = ListSamples.SafeFormatDouble(Value1, FormatSettings.OutNumberFormatString)
				NoteLabel.Text = ListSamples.SafeFormatDouble(Value2, FormatSettings.OutNumberFormatString)
				CaptionLabel.Text = ListSamples.SafeFormatDouble(Value3, FormatSettings.OutNumberFormatString)

			End If

			DescriptionLabel.Text = FormatSettings.OutNumberFormatString

			' The suffix goes only on the first example, after the formatting above.
			If FormatSettings.DecimalsAuto Then
				ExampleLabel.Text = ExampleLabel.Text & DecimalsS
			End If

		Catch ex As Exception
		End Try

	End Sub

	''' <summary>
	''' Formats one fixed DateTime with the current date settings. As in UpdateFormatLabels, any
	''' exception ends the method quietly.
	''' </summary>
	Private Sub ShowDateFormatSamples()

		Dim Value1 As DateTime

		Try

			Value1 = New DateTime(2023, 6, 5, 7, 32, 15)
			ErrorLabel.Text = FormatSettings.OutDateFormatString
			CaptionLabel.Text = Format(Value1, StringTable.ReadString(372941))
			SymbolLabel.Text = StringTable.ReadString(448051)
			DateInfo2Label.Text = ""
			DateInfo3Label.Text = ""
			HintLabel.Text = StringTable.ReadString(444544)

			' Custom date labels clear the samples and fill the three info labels from string
			' pairs chosen by DateValueLabelsType.
			If FormatSettings.DateFormatCategory = Enums._DateFormatCategory.CustomLabels Then
				CaptionLabel.Text = ""
				HintLabel.Text = ""
				If FormatSettings.DateValueLabelsType = LegendStructures.LabelsSource.[On] Then
					SymbolLabel.Text = StringTable.ReadString(451738)
					DateInfo2Label.Text = StringTable.ReadString(451914)
					DateInfo3Label.Text = StringTable.ReadString(451027)
				Else
					SymbolLabel.Text = StringTable.ReadString(452080)
					DateInfo2Label.Text = StringTable.ReadString(452258)
					DateInfo3Label.Text = StringTable.ReadString(451531)
				End If

			ElseIf FormatSettings.DateFormatCategory = Enums._DateFormatCategory.DataFormat Then

				If FormatSettings.VarDataType = Values.DataKind.Tertiary Then
					' When VarFormat is empty, a stock format string from the table is used
					' instead.
					SuffixLabel.Text = ListSamples.FormatByVariantType(Value1, If(FormatSettings.VarFormat = "", StringTable.ReadString(383032), FormatSettings.VarFormat), FormatSettings.VarDataType) & StringTable.ReadString(451695)
				Else
					SuffixLabel.Text = Format(Value1, StringTable.ReadString(383032)) & StringTable.ReadString(451695)
				End If

			Else

				SuffixLabel.Text = Format(Value1, FormatSettings.OutDateFormatString)

			End If

		Catch ex As Exception
		End Try

	End Sub

#End Region

#Region " Spreadsheet "

	''' <summary>
	''' Sets up the value-label grid as two columns: values on the left and labels on the right.
	''' </summary>
	Private Sub InitializeLabelSheet(ByRef Spread As FarPoint.Win.Spread.FpSpread, ByRef Sheet As FarPoint.Win.Spread.SheetView)

		With Spread

			.AllowCellOverflow = False
			.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
			.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded

			.AllowDragDrop = True
			.AllowDragFill = True
			.AllowEditOverflow = True
			.AllowUserFormulas = False
			.AllowUserZoom = False
			.ClipboardPasteToFill = True
			.EditModeReplace = True
			.ScrollBarShowMax = False
			.ScrollBarMaxAlign = True
			.ScrollTipPolicy = FarPoint.Win.Spread.ScrollTipPolicy.Off
			.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both

			.BorderStyle = Windows.Forms.BorderStyle.None
			.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
			.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always

			.SuspendAnimations = True

			.DragFillDataOnly = True
			.RangeDragFillMode = FarPoint.Win.Spread.DragFillMode.Replacement
			.EnableDragFillMenu = False

		End With

		With Sheet

			' 500 rows to start; FillDistinctValues adds 500 more each time it runs past the end.
			.RowCount = 500
			.ColumnCount = 2

			.Rows.Default.Height = ImageFactory.Get(22)
			.ColumnHeader.Rows(0).Height = ImageFactory.Get(25)
			.ColumnHeader.Rows(0).Font = New Font(Spread.Font, FontStyle.Bold)

			.SetColumnLabel(0, 0, StringTable.ReadString(294819))
			' The first column takes a third of the visible width and the second takes the rest.
			' E.g. a 600-pixel viewport gives 200 and 400.
			.SetColumnWidth(0, CInt(0.3333333333333333 * Spread.GetViewportRectangle(0, 0).Width))
			.SetColumnLabel(0, 1, StringTable.ReadString(142730))
			.SetColumnWidth(1, CInt(Spread.GetViewportRectangle(0, 0).Width - .Columns(0).Width))

			.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
			.ColumnHeader.DefaultStyle.Renderer = AppHost.Forms.GetActiveForm().ECRHR2
			.RowHeader.DefaultStyle.Renderer = AppHost.Forms.GetActiveForm().ECRHR2
			.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
			.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
			.DefaultStyle.ForeColor = Color.Black
			.AutoCalculation = False
			.AutoUpdateNotes = False

			.DefaultStyle.CellType = AppHost.Forms.GetActiveForm().DefaultTextCellType

			.SheetCorner.Columns(0).Resizable = False
			.SheetCorner.Rows(0).Resizable = False

		End With

		ProcDataHelpers.BindSpreadKeyMappings(Spread, False, True, True)

	End Sub

	''' <summary>
	''' NumLabels is a data-sheet column; zero or less means there is no source column, so nothing
	''' changes.
	''' </summary>
	Private Sub FillDistinctValues(ByVal NumLabels As Int32, ByRef Sheet As FarPoint.Win.Spread.SheetView)

		Dim i As Int32
		Dim j As Int32
		Dim k As Int32
		Dim NumValues As Int32

		Dim TV(0) As Object
		Dim TempValues(0) As Object

		If NumLabels <= 0 Then
			Exit Sub
		End If

		k = AppHost.Forms.GetActiveForm().GetDataSheet().NonEmptyRowCount
		' j is the last filled row of that column, searched within the sheet's non-empty row
		' count.
		j = ProcDataHelpers.FindLastFilledRow(NumLabels, k)
		ReDim TempValues(j)
		NumValues = j
		For i = 1 To j
			TempValues(i) = ProcDataHelpers.GetCellValue(AppHost.Forms.GetActiveForm().GetDataSheet(), i, NumLabels)
		Next i
		' Sorting puts equal values next to each other, so the loop below only needs to compare
		' each value with the one before it.
		ArraySorter.SortObjectsInPlace(Values.DataKind.Primary, NumValues, TempValues)

		ProcDataHelpers.ClearSheetRange(Sheet, 0, 0, Sheet.NonEmptyRowCount, 1, True)

		k = 0
		' E.g. sorted A, A, B writes A to row 1 and B to row 2. Values are compared by their
		' string form, and Nothing values are skipped.
		For i = 1 To NumValues
			If CStr(TempValues(i)) <> CStr(TempValues(i - 1)) Then
				If TempValues(i) IsNot Nothing Then
					k = k + 1
					If k > Sheet.RowCount Then
						Sheet.RowCount += 500
					End If
					ProcDataHelpers.WriteCellValue(Sheet, k, 1, TempValues(i))
				End If
			End If
		Next i

	End Sub

	''' <summary>
	''' Copies every row with a value or a label into ValLab, starting at index 1, and trims both
	''' cells.
	''' </summary>
	Private Sub ReadValueLabelsFromSheet(ByRef ValLab As AppEnums.ValueLabelListType, ByRef Sheet As FarPoint.Win.Spread.SheetView)

		Dim Val As String
		Dim Lab As String
		Dim MT As Int32

		' MT is the last non-empty row as a zero-based index. The arrays get MT + 2 slots so that
		' slot 0 stays unused.
		MT = Sheet.NonEmptyRowCount - 1
		ReDim ValLab.Values(MT + 1)
		ReDim ValLab.Labels(MT + 1)
		ValLab.NumValueLabels = 0

		For i = 0 To MT
			Val = Trim(CStr(ProcDataHelpers.GetCellValue(Sheet, i + 1, 1)))
			Lab = Trim(CStr(ProcDataHelpers.GetCellValue(Sheet, i + 1, 2)))

			' A row is skipped only when both trimmed cells are empty. E.g. rows ("1","Yes"),
			' ("",""), ("2","No") give NumValueLabels = 2.
			If (Val <> "") Or (Lab <> "") Then
				ValLab.NumValueLabels += 1
				ValLab.Values(ValLab.NumValueLabels) = Val
				ValLab.Labels(ValLab.NumValueLabels) = Lab
			End If

		Next i

		' The arrays shrink to NumValueLabels + 1, which matches the count.
		ReDim Preserve ValLab.Values(ValLab.NumValueLabels)
		ReDim Preserve ValLab.Labels(ValLab.NumValueLabels)

	End Sub

	''' <summary>
	''' Replaces the grid's contents with ValLab's pairs, read from index 1 upward.
	''' </summary>
	Private Sub WriteValueLabelsToSheet(ByVal ValLab As AppEnums.ValueLabelListType, ByRef Sheet As FarPoint.Win.Spread.SheetView)

		' _isLoaded is True only while the sheet is cleared and rewritten.
		_isLoaded = True

		' The whole sheet is cleared first, so rows left over from a longer earlier list don't
		' remain.
		ProcDataHelpers.ClearSheetRange(Sheet, 0, 0, Sheet.RowCount, Sheet.ColumnCount, True)

		' The sheet grows first when needed, so every pair gets a row.
		If ValLab.NumValueLabels > Sheet.RowCount Then
			Sheet.RowCount = ValLab.NumValueLabels
		End If
		' After the growth step above, the minimum always equals NumValueLabels.
		For i = 1 To SpecialFunctions.MinimumValue(ValLab.NumValueLabels, Sheet.RowCount)
			ProcDataHelpers.WriteCellValue(Sheet, i, 1, ValLab.Values(i))
			ProcDataHelpers.WriteCellValue(Sheet, i, 2, ValLab.Labels(i))
		Next i

		_isLoaded = False

	End Sub

#End Region

End Class
End Namespace
