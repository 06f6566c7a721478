' Writes a report header block of a title, headings and a grid of pictures, followed by an
' optional table of notes. The first picture is scaled to get a row height in lines, and that
' height sets how much space is reserved through GlobalSettings.CurrentSheetFormat.ExtraRows. The
' title and headings are printed, and then the pictures are placed in rows. The number of pictures
' per row depends on he.PictureSizeFlag. Before each new row, if the next row would pass
' MaxRowCount, the title block is printed again.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Module AutoReportModule

	''' <summary>
	''' Does nothing unless pictureCount &gt; 0. pictureNames and rulers are read from index 1, so
	''' index 0 is ignored.
	''' </summary>
	Public Sub WriteHeaderSection(ByRef pictureCount As Integer, ByRef title As String, ByRef subtitle As String, ByRef caption As String, ByRef titleOption As Integer, ByRef fileNumber As Integer, ByRef rulerIndex As Integer, ByRef pictureNames As String(), ByRef rulerCount As Integer, ByRef sectionNames As String(), ByRef rulers As Reporting2.RulerType(), ByRef sectionList() As Reporting2.SectionListType, ByRef he As Reporting2.HeType, ByRef noteCount As Integer, ByRef noteItems As Object(), ByRef noteOption As Integer)
		Dim noteRows As Integer
		Dim columnPosition As Integer
		Dim noteRuler As Reporting2.RulerType
		Dim noteWidths(0) As Object
		Dim noteWidth As Double
		Dim noteCells(0, 0) As String
		Dim pictureRows As Integer
		Dim headerRows As Integer
		Dim noteColumns As Integer
		Dim pictureIndex As Integer
		noteColumns = 0
		noteWidth = 0
		If pictureCount > 0 Then
			ApplyLayoutMode(1, 0)
			he.WmfName = pictureNames(1)
			ScalePicture(he)
			' Every picture row is assumed to be as tall as the first picture. For example, a
			' height of 2.3 at 6 lines per inch gives 13.8, which rounds up to 14 rows.
			pictureRows = System.Math.Ceiling(he.PictureHeight * GlobalSettings.CurrentSheetFormat.LinesPerInch)

			' Three base rows, plus one when TickFontSize is 0, plus one for a non-empty subtitle.
			' With a subtitle and TickFontSize 0 this gives 5.
			headerRows = 3 + If(GlobalSettings.TickFontSize <> 0, 0, 1) + If(subtitle = "", 0, 1)


			' Reserves space for the title block and the first picture row together. It is reset
			' to pictureRows alone once the title has been printed.
			GlobalSettings.CurrentSheetFormat.ExtraRows = pictureRows + headerRows

			' The first ruler becomes the title ruler only when none has been assigned. The note
			' table later uses that ruler.
			If he.TitleRuler.Style Is Nothing Then
				ApplyTabsToParagraph(rulers(1), he)
				he.TitleRuler = rulers(1)
			End If

			' An upper bound of 0 or less means there are no usable notes. In that case noteCount
			' is cleared and the measurement is skipped.
			If noteItems IsNot Nothing Then
				If noteItems.GetUpperBound(0) > 0 Then
					FillNoteCells(noteCount, noteItems, noteCells)
					noteWidth = MeasureTextWidth(noteCount, noteItems, _
													noteColumns, noteRows, noteWidths, _
													noteCells, noteRuler, GlobalSettings.CurrentTextLine.Font.FontName, _
													GlobalSettings.TextLineIndex, _
													0.5, Nothing, _
													MatrixPrintHelpers.Defaults.Left, _
													noteOption)
					' The note rows, plus one row when TickFontSize is 0, are added to the reserve
					' only when every picture fits on the first row. Flags 3 and 13 fit 3 per row,
					' flags 4 and 14 fit 4, the listed flags fit 1, and all other flags fit 2.
					Select Case he.PictureSizeFlag
						Case 3, 13
							If pictureCount <= 3 Then
								GlobalSettings.CurrentSheetFormat.ExtraRows += noteRows + If(GlobalSettings.TickFontSize <> 0, 0, 1)
							End If
						Case 4, 14
							If pictureCount <= 4 Then
								GlobalSettings.CurrentSheetFormat.ExtraRows += noteRows + If(GlobalSettings.TickFontSize <> 0, 0, 1)
							End If
						Case 1, 2, 5, 6, 8, 9, 11, 12, 17, 18, 20, 21
							If pictureCount <= 1 Then
								GlobalSettings.CurrentSheetFormat.ExtraRows += noteRows + If(GlobalSettings.TickFontSize <> 0, 0, 1)
							End If
						Case Else
							If pictureCount <= 2 Then
								GlobalSettings.CurrentSheetFormat.ExtraRows += noteRows + If(GlobalSettings.TickFontSize <> 0, 0, 1)
							End If
					End Select
				Else
					noteCount = 0
				End If
			End If

			' Title, ruler, bold and underlined headings, and the closing line fill, in that
			' order. The same sequence is repeated inside the loops.
			PrintTitle(he, 1)
			ApplyTabsToParagraph(rulers(rulerIndex), he)
			' Print headings

			SetBoldAndUnderline(he, 1, 1)


			AddSectionEntries(title, subtitle, title, caption, he)
			FillLineToWidth(AutoReportModule.LineFit.Start2, 0.0#, he, 0)
			If GlobalSettings.TickFontSize > 0 Then
				WriteBlankLine(he)
			End If
			' After the heading, only the height of one picture row stays reserved.
			GlobalSettings.CurrentSheetFormat.ExtraRows = pictureRows

			SetBoldAndUnderline(he, 0, 0)

			' BeforeTab places a tab before a picture, and AfterLF ends the row after it. These
			' two flags decide where each picture goes in the grid.
			Select Case he.PictureSizeFlag
				Case 3, 13
					columnPosition = 0

					For pictureIndex = 1 To pictureCount
						columnPosition = columnPosition + 1

						' Three pictures per row. With 5 pictures, pictures 1 to 3 fill the first
						' row and pictures 4 and 5 form the second row.
						Select Case columnPosition
							Case 1
								he.BeforeTab = 0
								he.AfterLF = 0

							Case 2
								he.BeforeTab = 1
								he.AfterLF = 0

							Case Else
								he.BeforeTab = 1
								he.AfterLF = 1

								columnPosition = 0
						End Select

						' The last picture always ends its row, even when the row is not full.
						If pictureIndex = pictureCount Then
							he.AfterLF = 1
						End If

						he.WmfName = pictureNames(pictureIndex)
						InsertPicture(he)
						ApplyTabsToParagraph(rulers(rulerIndex), he)

						' The check runs only at the end of a row that has more pictures after it.
						' If the anchored rows plus one more picture row would pass MaxRowCount,
						' the title and headings are printed again.
						If he.AfterLF = 1 And pictureIndex < pictureCount Then
							If GlobalSettings.CurrentSheetFormat.Anchored + pictureRows > GlobalSettings.CurrentSheetFormat.MaxRowCount Then
								PrintTitle(he, 1)
								SetBoldAndUnderline(he, 1, 1)

								AddSectionEntries(title, subtitle, title, caption, he)

								FillLineToWidth(AutoReportModule.LineFit.Start2, 0.0#, he, 0)
								If GlobalSettings.TickFontSize > 0 Then
									WriteBlankLine(he)
								End If
							End If
						End If
					Next

				Case 4, 14
					he.BeforeTab = 0
					he.AfterLF = 1

					columnPosition = 0
					For pictureIndex = 1 To pictureCount
						columnPosition = columnPosition + 1

						Select Case columnPosition
							Case 1
								he.BeforeTab = 0
								he.AfterLF = 0

							Case 2, 3
								he.BeforeTab = 1
								he.AfterLF = 0

							Case Else
								he.BeforeTab = 1
								he.AfterLF = 1

								columnPosition = 0
						End Select

						If pictureIndex = pictureCount Then
							he.AfterLF = 1
						End If

						he.WmfName = pictureNames(pictureIndex)
						InsertPicture(he)
						ApplyTabsToParagraph(rulers(rulerIndex), he)

						If he.AfterLF = 1 And pictureIndex < pictureCount Then
							If GlobalSettings.CurrentSheetFormat.Anchored + pictureRows > GlobalSettings.CurrentSheetFormat.MaxRowCount Then
								PrintTitle(he, 1)
								SetBoldAndUnderline(he, 1, 1)

								AddSectionEntries(title, subtitle, title, caption, he)

								FillLineToWidth(AutoReportModule.LineFit.Start2, 0.0#, he, 0)
								If GlobalSettings.TickFontSize > 0 Then
									WriteBlankLine(he)
								End If
							End If
						End If
					Next

				' These flags give one picture per line, with no tab before it.
				Case 1, 2, 5, 6, 8, 9, 11, 12, 17, 18, 20, 21
					he.BeforeTab = 0
					he.AfterLF = 1

					For pictureIndex = 1 To pictureCount
						he.WmfName = pictureNames(pictureIndex)
						InsertPicture(he)
						ApplyTabsToParagraph(rulers(rulerIndex), he)

						If he.AfterLF = 1 And pictureIndex < pictureCount Then
							If GlobalSettings.CurrentSheetFormat.Anchored + pictureRows > GlobalSettings.CurrentSheetFormat.MaxRowCount Then
								PrintTitle(he, 1)
								SetBoldAndUnderline(he, 1, 1)

								AddSectionEntries(title, subtitle, title, caption, he)
								FillLineToWidth(AutoReportModule.LineFit.Start2, 0.0#, he, 0)
								If GlobalSettings.TickFontSize > 0 Then
									WriteBlankLine(he)
								End If
							End If
						End If
					Next

				' The two flags start at 1 and flip on every picture, so the first picture gets
				' (0,0) and the second gets (1,1), giving two per row. With 3 pictures the third
				' becomes (0,1), because the last picture is forced to end its row.
				Case Else
					he.BeforeTab = 1
					he.AfterLF = 1

					For pictureIndex = 1 To pictureCount
						If he.BeforeTab = 0 Then
							he.BeforeTab = 1
						Else
							he.BeforeTab = 0
						End If

						If he.AfterLF = 0 Then
							he.AfterLF = 1
						Else
							he.AfterLF = 0
						End If

						If pictureIndex = pictureCount Then
							he.AfterLF = 1
						End If

						he.WmfName = pictureNames(pictureIndex)
						InsertPicture(he)
						ApplyTabsToParagraph(rulers(rulerIndex), he)

						If he.AfterLF = 1 And pictureIndex < pictureCount Then
							If GlobalSettings.CurrentSheetFormat.Anchored + pictureRows > GlobalSettings.CurrentSheetFormat.MaxRowCount Then
								PrintTitle(he, 1)
								SetBoldAndUnderline(he, 1, 1)

								AddSectionEntries(title, subtitle, title, caption, he)
								FillLineToWidth(AutoReportModule.LineFit.Start2, 0.0#, he, 0)
								If GlobalSettings.TickFontSize > 0 Then
									WriteBlankLine(he)
								End If
							End If
						End If
					Next
			End Select

			' A blank line is added only when there is room for more than two rows, a title
			' exists, and no note table follows.
			If GlobalSettings.CurrentSheetFormat.Anchored + 2 < GlobalSettings.CurrentSheetFormat.MaxRowCount Then
				If title <> "" Then
					If noteColumns = 0 Then
						WriteBlankLine(he)
					End If
				End If
			End If

			' The note table uses the widths and cells measured earlier, laid out on the title
			' ruler.
			If noteColumns > 0 Then
				FillLineToWidth(AutoReportModule.LineFit.Start2, 0.0#, he, 0)
				WriteNoteTable(noteColumns, noteRows, noteWidths, noteCells, noteRuler, GlobalSettings.CurrentTextLine.Font.FontName, GlobalSettings.TextLineIndex, True, he.TitleRuler, noteWidth, he)
			End If
		End If

	End Sub

End Module
End Namespace
