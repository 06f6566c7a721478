' Reads and applies formatting tags at the start of report text, builds column-heading tags,
' measures column widths and records fixed column spacings on a report record. ExtractTag strips a
' leading delimited tag from a text value. ContainsTag and GetTagValue test keys against that tag,
' and ApplyFormatTags turns the tag's items into bold, underline, italic, colour and block-size
' settings on HeRec. BuildHeadingText rewrites a heading's column-span items using ExtractTag and
' ParseColumnSpan. Each spacing helper ends in the array overload of SetColumnSpacings, which
' writes values into FixedColumnSpacings by column index.
Option Strict Off
Option Explicit On
Namespace Reporting
Partial Module AutoReportModule

	''' <summary>
	''' Rewrites the heading tag so each column-span item carries how many columns it may still use.
	''' HideColumn and NumRows are ByRef and keep their values between calls, so repeated headings
	''' share one running total of columns already taken.
	''' </summary>
	Public Sub BuildHeadingText(ByRef NumRows As Integer, ByRef NumColumns As Integer, ByRef Pointer As Integer, ByRef HideColumn As Integer, ByRef ColWidth As String, ByRef MatPrintRec As MatrixPrintHelpers.MatPrintType)
		
		Dim GivenWidth As String
		Dim W As String

		Dim SpanStart As Integer
		Dim SpanEnd As Integer
		Dim SplitCount As Integer

		Dim I As Integer
		Dim N, N_R As Integer
		GivenWidth = MatPrintRec.ColumnHeading
		' ExtractTag runs with ProcessTags on, so when the tag holds the column key, W becomes the
		' tag items, the separator from string table entry 261249, and then the heading text.
		ExtractTag(GivenWidth, W, True, True)

		If ContainsTag(W, StringTable.ReadString(532859)) Then
			Dim S(0) As String
			' S(1) holds the tag items and S(2) the heading text that ExtractTag appended. The
			' items are then split into single words in V.
			N = SeriesModule.SplitByAnyChar(W, StringTable.ReadString(261249), S)
			Dim V(0) As String
			N_R = SeriesModule.SplitByAnyChar(S(1), StringTable.ReadString(78222), V)
			W = ""

			For I = 1 To N_R
				If W <> "" Then
					W = W & StringTable.ReadString(78222) ' Put Separator back between words
				End If
				If ContainsTag(V(I), StringTable.ReadString(532859)) Then
					' NumRows is set from the first row span only when the caller passes 0. Later
					' calls keep that limit.
					If NumRows = 0 Then
						ParseColumnSpan(V(I), 1, SpanStart, SpanEnd, MatPrintRec.NumColumns)
						NumRows = SpanEnd - SpanStart + 1
					End If
					ParseColumnSpan(V(I), 2, SpanStart, SpanEnd, NumColumns)
					Pointer = SpanEnd - SpanStart + 1
					' The span is clipped to the room left. For example, with NumRows 5,
					' HideColumn 3 and a span 2 to 4, Pointer starts at 3. Since 3 + 3 > 5, it
					' becomes 2, and HideColumn ends at 5.
					If HideColumn + Pointer > NumRows Then
						Pointer = NumRows - HideColumn
					End If
					If Pointer > 0 Then
						HideColumn = HideColumn + Pointer
						Dim tempV1(0) As String
						' Keeps the word's text before the first value separator and swaps its
						' span for the clipped count.
						SplitCount = SeriesModule.SplitByAnyChar(V(I), StringTable.ReadString(244243), tempV1)
						W = W & tempV1(1) & StringTable.ReadString(244243) & CStr(Pointer)
					Else
						' No columns are left, so the method returns with ColWidth empty and drops
						' the words built so far.
						ColWidth = ""
						Exit Sub
					End If
				Else
					W = W & V(I)
				End If
			Next I
			' Wraps the rebuilt items in the same opening and closing delimiters that ExtractTag
			' looks for, then adds the heading text back.
			ColWidth = StringTable.ReadString(244246) & W & StringTable.ReadString(244249) & S(2)
		Else
			' A heading without a column tag gets a generated tag that carries NumColumns - 1,
			' followed by the original heading.
			ColWidth = StringTable.ReadString(533070) & CStr(NumColumns - 1) & StringTable.ReadString(244249) & MatPrintRec.ColumnHeading
		End If
	End Sub
	
	''' <summary>
	''' WhichInfo 0 and 1 pick the two BottomInfo groups and 2 picks the footers. Any other value
	''' gives no lines and a FontSize of 0. Lines go into BottomInfo from index 1 upward, and
	''' NumBottomInfo returns their count.
	''' </summary>
	Public Sub CollectFooterLines(ByVal BodyFontname As Boolean, ByVal WhichInfo As Integer, ByRef MatPrintRec As MatrixPrintHelpers.MatPrintType, ByRef NumBottomInfo As Integer, ByRef BottomInfo() As Object, ByRef NumRows As Integer, ByRef NumColumns As Integer, ByRef ColWidth() As Object, ByRef SortedColumnCodes(,) As String, ByRef Ruler As Reporting2.RulerType, ByRef PhysicalColumnWidth As Double, ByRef HeType As Reporting2.HeType, Optional ByVal LeftMargin As Single = 0.5, Optional ByVal WordsToKeepTogether As Integer = 3)
		Dim I As Integer
		Dim FontSize As Integer
		Dim TempBottomInfo() As Object
		Dim J As Integer
		
		NumBottomInfo = 0
		ReDim BottomInfo(6)
		ReDim TempBottomInfo(0)
		
		Select Case WhichInfo
			Case 0
				FontSize = GlobalSettings.CurrentTextLine.Font.Size ' Save incase Font Change below wrecks drawing
				' Lines that are blank or only whitespace are skipped, so the lines kept are
				' packed with no gaps.
				If Trim(MatPrintRec.BottomInfo1_1) <> "" Then
					NumBottomInfo = NumBottomInfo + 1
					BottomInfo(NumBottomInfo) = MatPrintRec.BottomInfo1_1
				End If
				If Trim(MatPrintRec.BottomInfo1_2) <> "" Then
					NumBottomInfo = NumBottomInfo + 1
					BottomInfo(NumBottomInfo) = MatPrintRec.BottomInfo1_2
				End If
				If Trim(MatPrintRec.BottomInfo1_3) <> "" Then
					NumBottomInfo = NumBottomInfo + 1
					BottomInfo(NumBottomInfo) = MatPrintRec.BottomInfo1_3
				End If
				If Trim(MatPrintRec.BottomInfo1_4) <> "" Then
					NumBottomInfo = NumBottomInfo + 1
					BottomInfo(NumBottomInfo) = MatPrintRec.BottomInfo1_4
				End If
				If Trim(MatPrintRec.BottomInfo1_5) <> "" Then
					NumBottomInfo = NumBottomInfo + 1
					BottomInfo(NumBottomInfo) = MatPrintRec.BottomInfo1_5
				End If
				If Trim(MatPrintRec.BottomInfo1_6) <> "" Then
					NumBottomInfo = NumBottomInfo + 1
					BottomInfo(NumBottomInfo) = MatPrintRec.BottomInfo1_6
				End If
			Case 1
				FontSize = GlobalSettings.CurrentTextLine.Font.Size ' Save incase Font Change below wrecks drawing
				If Trim(MatPrintRec.BottomInfo2_1) <> "" Then
					NumBottomInfo = NumBottomInfo + 1
					BottomInfo(NumBottomInfo) = MatPrintRec.BottomInfo2_1
				End If
				If Trim(MatPrintRec.BottomInfo2_2) <> "" Then
					NumBottomInfo = NumBottomInfo + 1
					BottomInfo(NumBottomInfo) = MatPrintRec.BottomInfo2_2
				End If
				If Trim(MatPrintRec.BottomInfo2_3) <> "" Then
					NumBottomInfo = NumBottomInfo + 1
					BottomInfo(NumBottomInfo) = MatPrintRec.BottomInfo2_3
				End If
				If Trim(MatPrintRec.BottomInfo2_4) <> "" Then
					NumBottomInfo = NumBottomInfo + 1
					BottomInfo(NumBottomInfo) = MatPrintRec.BottomInfo2_4
				End If
				If Trim(MatPrintRec.BottomInfo2_5) <> "" Then
					NumBottomInfo = NumBottomInfo + 1
					BottomInfo(NumBottomInfo) = MatPrintRec.BottomInfo2_5
				End If
				If Trim(MatPrintRec.BottomInfo2_6) <> "" Then
					NumBottomInfo = NumBottomInfo + 1
					BottomInfo(NumBottomInfo) = MatPrintRec.BottomInfo2_6
				End If
			Case 2
				' The footer case takes its size value from GlobalSettings.TextLineIndex, not from
				' the current font.
				FontSize = GlobalSettings.TextLineIndex
				If Trim(MatPrintRec.Footer1) <> "" Then
					NumBottomInfo = NumBottomInfo + 1
					BottomInfo(NumBottomInfo) = MatPrintRec.Footer1
				End If
				If Trim(MatPrintRec.Footer2) <> "" Then
					NumBottomInfo = NumBottomInfo + 1
					BottomInfo(NumBottomInfo) = MatPrintRec.Footer2
				End If
				If Trim(MatPrintRec.Footer3) <> "" Then
					NumBottomInfo = NumBottomInfo + 1
					BottomInfo(NumBottomInfo) = MatPrintRec.Footer3
				End If
				If Trim(MatPrintRec.Footer4) <> "" Then
					NumBottomInfo = NumBottomInfo + 1
					BottomInfo(NumBottomInfo) = MatPrintRec.Footer4
				End If
				If Trim(MatPrintRec.Footer5) <> "" Then
					NumBottomInfo = NumBottomInfo + 1
					BottomInfo(NumBottomInfo) = MatPrintRec.Footer5
				End If
				If Trim(MatPrintRec.Footer6) <> "" Then
					NumBottomInfo = NumBottomInfo + 1
					BottomInfo(NumBottomInfo) = MatPrintRec.Footer6
				End If
		End Select
		
		' Trims the array to the lines found. With none, only the unused element 0 is left.
		ReDim Preserve BottomInfo(NumBottomInfo)
		
		' When BodyFontname is set, the lines are copied before revision and measurement and put
		' back afterwards. Any change those calls make to BottomInfo then affects only the width
		' result.
		If BodyFontname Then
			ReDim TempBottomInfo(NumBottomInfo)
			For I = 1 To NumBottomInfo
				TempBottomInfo(I) = BottomInfo(I)
			Next I
		End If
		
		ReportWriteReviseJunk(NumBottomInfo, BottomInfo, SortedColumnCodes)
		
		PhysicalColumnWidth = MeasureTextWidth(NumBottomInfo, BottomInfo, NumRows, NumColumns, ColWidth, SortedColumnCodes, Ruler, GlobalSettings.CurrentTextLine.Font.FontName, FontSize, LeftMargin, Nothing, MatrixPrintHelpers.Defaults.Left, WordsToKeepTogether)

		If BodyFontname Then
			For J = 1 To NumBottomInfo
				BottomInfo(J) = TempBottomInfo(J)
			Next J
		End If
	End Sub

	Public Sub SetColumnSpacings(ByVal Columns() As Integer, ByVal Spacings() As Single, ByRef HeRec As Reporting2.HeType)
		Dim NumCols As Integer = HeRec.AutoReport.NumColumns
		Dim J, M As Integer
		For J = 0 To Columns.GetUpperBound(0)
			NumCols = SpecialFunctions.MaxInteger(Columns(J), HeRec.AutoReport.NumColumns)
		Next J
		' Preserve keeps spacings already set while the array grows to at least NumColumns.
		' Spacings must have at least as many elements as Columns.
		ReDim Preserve HeRec.AutoReport.FixedColumnSpacings(NumCols)
		For M = 0 To Columns.GetUpperBound(0)
			' Column numbers are used directly as indexes. With NumColumns 4 and Columns {2, 3},
			' only slots 2 and 3 change.
			HeRec.AutoReport.FixedColumnSpacings(Columns(M)) = Spacings(M)
		Next M
	End Sub

	Public Sub SetColumnSpacings(ByVal Columns() As Integer, ByVal Spacing As Single, ByRef HeRec As Reporting2.HeType)
		Dim Spacings(Columns.GetUpperBound(0)) As Single
		Dim J As Integer
		For J = 0 To Columns.GetUpperBound(0)
			Spacings(J) = Spacing
		Next J
		SetColumnSpacings(Columns, Spacings, HeRec)
	End Sub

	Public Sub SetColumnSpacing(ByVal Column As Integer, ByVal Spacing As Single, ByRef HeRec As Reporting2.HeType)
		SetColumnSpacings(New Integer() {Column}, New Single() {Spacing}, HeRec)
	End Sub

	Public Sub SetDefaultColumnSpacings(ByVal Columns() As Integer, ByRef HeRec As Reporting2.HeType)
		' The default spacing is a fixed 20 in the same units the array overload stores.
		SetColumnSpacings(Columns, 20.0F, HeRec)
	End Sub

	Public Sub SetDefaultColumnSpacing(ByVal Column As Integer, ByRef HeRec As Reporting2.HeType)
		SetColumnSpacing(Column, 20.0F, HeRec)
	End Sub

	Public Sub ScaleColumnSpacings(ByVal Columns() As Integer, ByVal Spacings() As Single, ByRef HeRec As Reporting2.HeType)
		Dim Scaled(Columns.GetUpperBound(0)) As Single
		Dim J As Integer
		For J = 0 To Columns.GetUpperBound(0)
			' Spacings here are multiples of the row height. For example, 1.5 with a row height of
			' 12 stores 18.
			Scaled(J) = Spacings(J) * GetRowHeight()
		Next J
		SetColumnSpacings(Columns, Scaled, HeRec)
	End Sub

	Public Sub ScaleColumnSpacings(ByVal Columns() As Integer, ByVal Spacing As Single, ByRef HeRec As Reporting2.HeType)
		Dim Scaled(Columns.GetUpperBound(0)) As Single
		Dim J As Integer
		For J = 0 To Columns.GetUpperBound(0)
			Scaled(J) = Spacing * GetRowHeight()
		Next J
		SetColumnSpacings(Columns, Scaled, HeRec)
	End Sub

	Public Sub ScaleColumnSpacing(ByVal Column As Integer, ByVal Spacing As Single, ByRef HeRec As Reporting2.HeType)
		ScaleColumnSpacings(New Integer() {Column}, New Single() {Spacing}, HeRec)
	End Sub

	''' <summary>
	''' Headings and Cells are indexed from 1 for rows and columns, but ColumnWidths is indexed from
	''' 0. Each width is the widest heading or cell text in its column, converted from measured
	''' units at the end.
	''' </summary>
	Public Sub MeasureColumnWidths(ByVal NumRows As Integer, ByVal NumCols As Integer, ByRef ColumnWidths() As Single, ByRef Headings(,) As Object, ByRef Cells(,) As Object, ByVal CellCodes(,) As String, Optional ByVal BoldHeadings As Boolean = True)
		Dim TextWidth As Single
		Dim RegularFont As Font
		Dim Gr As Graphics
		Dim NumHeadingRows As Integer
		If Headings IsNot Nothing Then
			NumHeadingRows = Headings.GetUpperBound(0)
		Else
			NumHeadingRows = 0
		End If
		Gr = GlobalSettings.LastOutputForm.CreateGraphics()
		Dim BoldFont As New Font(GlobalSettings.CurrentTextLine.Font.FontName, CSng(GlobalSettings.CurrentTextLine.Font.Size), FontStyle.Bold)
		RegularFont = New Font(GlobalSettings.CurrentTextLine.Font.FontName, CSng(GlobalSettings.CurrentTextLine.Font.Size), FontStyle.Regular)
		' ReDim clears the widths to zero, so the running maximum starts from nothing.
		ReDim ColumnWidths(NumCols - 1)
		Dim Col, HeadRow, Row As Integer
		For Col = 1 To NumCols
			For HeadRow = 1 To NumHeadingRows
				If BoldHeadings Then
					TextWidth = Gr.MeasureString(CStr(Headings(HeadRow, Col)), BoldFont).Width
				Else
					TextWidth = Gr.MeasureString(CStr(Headings(HeadRow, Col)), RegularFont).Width
				End If
				ColumnWidths(Col - 1) = SpecialFunctions.MaxSingle(TextWidth, ColumnWidths(Col - 1))
			Next HeadRow
			For Row = 1 To NumRows
				Try
					If CellCodes IsNot Nothing Then
						' A cell is measured in bold when its code contains the key that
						' ApplyFormatTags maps to HeRec.Bold.
						If ContainsTag(CellCodes(Row, Col), StringTable.ReadString(529810)) Then
							TextWidth = Gr.MeasureString(CStr(Cells(Row, Col)), BoldFont).Width
						Else
							TextWidth = Gr.MeasureString(CStr(Cells(Row, Col)), RegularFont).Width
						End If
					Else
						TextWidth = Gr.MeasureString(CStr(Cells(Row, Col)), RegularFont).Width
					End If
				Catch ex As Exception
					' If the code lookup throws, the cell is measured in the regular font instead.
					TextWidth = Gr.MeasureString(CStr(Cells(Row, Col)), RegularFont).Width
				End Try
				ColumnWidths(Col - 1) = SpecialFunctions.MaxSingle(TextWidth, ColumnWidths(Col - 1))
			Next Row
			ColumnWidths(Col - 1) = CSng(ChartHelpers.DaysToMinutes(ChartHelpers.FromPrintUnits(CInt(ColumnWidths(Col - 1)))))
		Next Col
		' This reads ColumnWidths(0), so NumCols must be at least 1.
		AdjustIndentForTrial(ColumnWidths(0))
		Gr.Dispose()
	End Sub

	''' <summary>
	''' A tag is recognised only when the opening delimiter is the first character. Tag is returned
	''' without its delimiters, and Text without the tag. When no tag is found, Tag is empty and
	''' Text is unchanged.
	''' </summary>
	Public Sub ExtractTag(ByRef Text As Object, ByRef Tag As String, Optional ByVal ClearText As Boolean = True, Optional ByVal ProcessTags As Boolean = True)
		Tag = ""
		If InStr(CStr(Text), StringTable.ReadString(244246)) > 0 Then
			Dim StartPos As Integer = InStr(CStr(Text), StringTable.ReadString(244246))
			If StartPos = 1 Then
				Dim EndPos As Integer = InStr(CStr(Text), StringTable.ReadString(244249))
				' Needs the closing delimiter past position 2, so at least one character lies
				' between the delimiters.
				If EndPos > 2 Then
					Tag = Left(CStr(Text), EndPos - StartPos + 1)
					' Replace removes every copy of the full tag text, not only the leading one.
					Text = Replace(CStr(Text), Tag, "")
					' Dropping the first and last characters assumes each delimiter is a single
					' character.
					Tag = Mid(Tag, 2, Tag.Length - 2)
					If ProcessTags Then
						If ContainsTag(Tag, StringTable.ReadString(533093)) Or ContainsTag(Tag, StringTable.ReadString(533011)) Or ContainsTag(Tag, StringTable.ReadString(532859)) Then
							' For these three keys the remaining text moves into the tag after
							' ChrW(30). ApplyFormatTags later splits it back out. With ClearText
							' set, Text is left empty.
							Tag &= ChrW(30) & Text
							If ClearText Then
								Text = ""
							End If
						ElseIf ContainsTag(Tag, StringTable.ReadString(533104)) Then
							' This key leaves the text in place and marks it with a leading
							' ChrW(31).
							Text = ChrW(31) & Text
						End If
					End If
				End If
			End If
		End If
	End Sub

	Public Function GetTagValue(ByVal Tag As String) As String
		Dim Parts(0) As String
		Dim N As Integer
		Dim Value As String = ""
		' Returns the part before the first separator. If the split gives no parts, it returns an
		' empty string.
		N = SeriesModule.SplitByAnyChar(Tag, StringTable.ReadString(261249), Parts)
		If N >= 1 Then
			Value = Parts(1)
		End If
		Return Value
	End Function

	Public Function ContainsTag(ByVal Tag As String, ByVal Key As String) As Boolean
		Dim Value As String = ""
		If InStr(Tag, StringTable.ReadString(261249)) > 0 Then
			Value = GetTagValue(Tag)
		Else
			Value = Tag
		End If
		' The match ignores case and only needs Key to appear as a substring of the value, so a
		' key also matches inside a longer item.
		Return InStr(UCase(Value), UCase(Key)) > 0
	End Function

	Public Sub ApplyFormatTags(ByRef Text As Object, ByRef Tag As String, ByRef HeRec As Reporting2.HeType, Optional ByVal IncludeColumns As Boolean = False)
		Dim Parts(0) As String
		' When the tag still carries text after the separator (N > 1), the item list and the text
		' are split apart again for the keys listed below.
		Dim N As Integer = SeriesModule.SplitByAnyChar(Tag, StringTable.ReadString(261249), Parts)
		If N > 1 Then
			If ContainsTag(Parts(1), StringTable.ReadString(533093)) Or ContainsTag(Parts(1), StringTable.ReadString(533011)) Then
				Tag = Parts(1)
				Text = Parts(2)
			End If
			If IncludeColumns Then
				If ContainsTag(Parts(1), StringTable.ReadString(532859)) Then
					Tag = Parts(1)
					Text = Parts(2)
				End If
			End If
		End If
		' Each item is compared in upper case. Flags and the text-cleaning key need an exact
		' match, while colour and block items only need to contain their key and carry a value
		' after the value separator.
		N = SeriesModule.SplitByAnyChar(Tag, StringTable.ReadString(78222), Parts)
		Dim I As Integer
		For I = 1 To N
			Dim Item As String = UCase(Parts(I))
			If Item = StringTable.ReadString(533093) OrElse Item = StringTable.ReadString(533047) Then
				HeRec.Arg1 = 1
			ElseIf Item = StringTable.ReadString(529810) Then
				HeRec.Bold = 1
			ElseIf Item = StringTable.ReadString(533113) Then
				' Underline and Italics are set to -1, while Bold and Arg1 are set to 1.
				HeRec.Underline = -1
			ElseIf Item = StringTable.ReadString(533132) Then
				HeRec.Italics = -1
			ElseIf Item = StringTable.ReadString(533104) Then
				Dim Value As String = CStr(Text)
				Dim RemoveText As String = StringTable.ReadString(388016)
				ListSamples.RemoveAllOccurrences(Value, RemoveText)
				Text = Value
			ElseIf ContainsTag(Parts(I), StringTable.ReadString(533147)) Then
				Dim ColorSpec(0) As String
				Dim NumColorSpec As Integer
				NumColorSpec = SeriesModule.SplitByAnyChar(Parts(I), StringTable.ReadString(244243), ColorSpec)
				If NumColorSpec > 1 Then
					Dim Rgb(0) As String
					Dim NumRgb As Integer
					' Three numeric parts become an RGB colour. A single number is read as a
					' packed ARGB value, and any other text is looked up as a named colour.
					NumRgb = SeriesModule.SplitByAnyChar(ColorSpec(2), StringTable.ReadString(37484), Rgb)
					If NumRgb = 3 Then
						If IsNumeric(Rgb(1)) And IsNumeric(Rgb(2)) And IsNumeric(Rgb(3)) Then
							HeRec.Color = Color.FromArgb(CInt(Rgb(1)), CInt(Rgb(2)), CInt(Rgb(3)))
						End If
					ElseIf IsNumeric(ColorSpec(2)) Then
						HeRec.Color = Color.FromArgb(CInt(ColorSpec(2)))
					Else
						HeRec.Color = Color.FromName(ColorSpec(2))
					End If
				End If
			ElseIf ContainsTag(Parts(I), StringTable.ReadString(532891)) Then
				Dim BlockSpec(0) As String
				Dim NumBlockSpec As Integer
				NumBlockSpec = SeriesModule.SplitByAnyChar(Parts(I), StringTable.ReadString(244243), BlockSpec)
				' The block size is set only when the item has exactly one value and that value is
				' numeric.
				If NumBlockSpec = 2 Then
					If IsNumeric(BlockSpec(2)) Then
						HeRec.AutoReport.BlockSize = CInt(BlockSpec(2))
					End If
				End If
			End If
			' Escaped delimiter sequences in the text are turned back into the real opening and
			' closing delimiters. This happens only when the tag has at least one item.
			Text = Replace(CStr(Text), StringTable.ReadString(533158), StringTable.ReadString(244246))
			Text = Replace(CStr(Text), StringTable.ReadString(526566), StringTable.ReadString(244249))
		Next I
	End Sub
End Module
End Namespace
