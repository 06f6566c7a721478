' Parses a fixed-width layout spec into per-line tables of field starts and lengths, then reads a
' text file in observation blocks of LinesPerObs physical lines and pulls out trimmed field text.
' ParseLayout must run first: it fills FieldCounts, FieldStarts, FieldLengths, _columnCount and
' the column names, and ImportFile2 relies on all of them. ImportFile2 either writes cells
' straight into the active form's grid or buffers up to MaxRowsPerPass observations in
' _cellValues. The remaining methods colour the variable-name block in NotesEditor, paint line
' numbers beside it, and convert line numbers to character offsets.
Namespace Reporting
Partial Friend NotInheritable Class ImportForm
	Inherits System.Windows.Forms.Form

	'Reads data from an import file and places variables into a spreadsheet.

	'=======================================================================
	Private Sub ParseLayout()
		Dim I As Integer
		Dim Ind2, MaxInd2, Ind2a, SDT, WkInt, WkInt2, WkInt3, WkInt4, WkInt5, LineVarNum, FormatErrCode As Integer
		Dim wkStr, wkStr2 As String
		Dim Ary() As String, Ary2() As String, WkInt6, WkInt7 As Integer

		Try

			'Open specified file

			_reader.OpenFile(PathHelper.OpenMode.Input, _filePath, False)

			' The format text is upper-cased and stored in _formatCode before separators are
			' removed, then split into one layout item per observation line; an empty split or
			' empty text sets HasError and stops.
			wkStr = UCase(SourceFile.FixedTextFileFormat)
			_formatCode = wkStr

			ListSamples.RemoveAllOccurrences(wkStr, StringTable.ReadString(50523))
			ReDim Ary(1)

			WkInt4 = SeriesModule.SplitByAnyChar(wkStr, StringTable.ReadString(244237), Ary)
			If WkInt4 = 0 Or Len(wkStr) = 0 Then
				HasError = True
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
				MsgBox(StringTable.ReadString(442406))
				Exit Sub
			End If
			WkInt3 = WkInt4

			If SourceFile.LinesPerObs <> WkInt3 Then
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
				MsgBox(GlobalSettings.UpdateMessages(473) & StringTable.ReadString(280206) & GlobalSettings.UpdateMessages(474))
				HasError = True
				Exit Sub
			End If

			MaxInd2 = 1

			' All three arrays are used 1-based. Only the last dimension grows later, which is the
			' only dimension ReDim Preserve may change.
			ReDim FieldCounts(SourceFile.LinesPerObs)
			ReDim FieldStarts(SourceFile.LinesPerObs, MaxInd2)
			ReDim FieldLengths(SourceFile.LinesPerObs, MaxInd2)


			'I is the index to the line in the observation

			ReDim Ary2(1)
			_columnCount = 0
			For I = 1 To SourceFile.LinesPerObs
				' Each line spec is split into items, and Ind2a is the 1-based character cursor
				' that those items move along the line.
				WkInt6 = SeriesModule.SplitByAnyChar(Ary(I), StringTable.ReadString(37484), Ary2)
				LineVarNum = 0
				Ind2a = 1  'Tracks the current character position in the line
				For WkInt7 = 1 To WkInt6
					wkStr = Ary2(WkInt7)
					WkInt = 0
					WkInt2 = 0
					Ind2 = 1
					' The first of three marker characters found in the item selects the case. In
					' case 1, WkInt fields of width WkInt2 are added; in case 2, the cursor jumps
					' to column WkInt2; in case 3, WkInt*WkInt2 characters are skipped. For
					' example, case 1 with 3 and 5 at cursor 1 gives starts 1, 6, 11, each of
					' length 5, and leaves the cursor at 16.
					Do

						If InStr(wkStr, Mid(StringTable.ReadString(442489), Ind2, 1)) > 0 Then
							wkStr2 = Mid(StringTable.ReadString(442489), Ind2, 1)
							Call SpecParser.ParseDelimitedRange(wkStr, wkStr2, 1, 999, WkInt, WkInt2, FormatErrCode)
							Exit Do
						End If
						Ind2 = Ind2 + 1
					Loop While Ind2 <= 3

					' If both numbers are zero, or no marker was found (Ind2 ends at 4), the item
					' falls to Case Else and a format error is reported.
					If WkInt + WkInt2 = 0 Then
						Ind2 = 0

					End If
					Select Case Ind2
						Case 1
							FieldCounts(I) = FieldCounts(I) + WkInt
							' MaxInd2 tracks the most fields on any single line, so the second
							' dimension fits the widest line.
							If FieldCounts(I) > MaxInd2 Then
								MaxInd2 = FieldCounts(I)
								ReDim Preserve FieldStarts(SourceFile.LinesPerObs, MaxInd2), FieldLengths(SourceFile.LinesPerObs, MaxInd2)
							End If
							For WkInt5 = 1 To WkInt
								LineVarNum = LineVarNum + 1
								FieldStarts(I, LineVarNum) = Ind2a
								FieldLengths(I, LineVarNum) = WkInt2
								Ind2a = Ind2a + WkInt2
								_columnCount = _columnCount + 1
							Next 'WkInt5
						Case 2
							Ind2a = WkInt2
						Case 3
							Ind2a = Ind2a + WkInt * WkInt2 'Skip forward this many characters
						Case Else

							System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
							MsgBox(GlobalSettings.UpdateMessages(472))
							HasError = True
							Exit Sub

					End Select
				Next 'WkInt7

			Next 'I


			' A layout that defines no fields counts as an error, even if every item parsed.
			If _columnCount < 1 Then HasError = True

			If HasError = True Then Exit Sub

			' Each header row spans LinesPerObs physical lines, so every row before the names row
			' is skipped one whole block at a time.
			If SourceFile.VarNamesRow > 1 Then 'Dump out all data until the first row of varnames
				For WkInt = 1 To SourceFile.VarNamesRow - 1
					For WkInt2 = 1 To SourceFile.LinesPerObs
						_reader.ReadLineInto(wkStr)
					Next 'WkInt2
				Next 'WkInt
			End If   'VarNamesRow > 1

			ReDim _columnInfos(_columnCount) 'Redim array
			' VarNamesRow 0 means the file has no names row, so each name is a fixed prefix
			' followed by the column number.
			If SourceFile.VarNamesRow = 0 Then
				For WkInt = 1 To _columnCount  'Set default var names
					_columnInfos(WkInt).Name2 = StringTable.ReadString(2922) & WkInt
				Next 'WkInt
			Else
				SDT = 0 'Index to _columnInfos
				For WkInt = 1 To SourceFile.LinesPerObs 'For each line in the observation
					_reader.ReadLineInto(wkStr)
					For WkInt2 = 1 To FieldCounts(WkInt)
						SDT = SDT + 1
						_columnInfos(SDT).Name2 = Trim(Mid(wkStr, FieldStarts(WkInt, WkInt2), FieldLengths(WkInt, WkInt2)))
					Next  'WkInt2
				Next    'WkInt
			End If

		Catch ex As Exception
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			MsgBox(GlobalSettings.UpdateMessages(484) & StringTable.ReadString(280206) & _
				   Format(Err.Number, "") & StringTable.ReadString(50523) & _
				   ErrorToString(Err.Number))
			HasError = True
		Finally
			' Finally closes the reader on every exit, including the early Exit Sub paths.
			_reader.Close()
		End Try

	End Sub

	Private Sub ImportFile2(d As Boolean)
		Dim TextFile As String
		Dim Ind1 As Integer
		Dim Ind2 As Integer
		Dim Ind3 As Integer
		Dim ObsNum As Integer
		Dim Pos As Integer
		Dim Posi As Integer

		Dim LastVarNumInObs As Integer
		Dim Lind1 As Integer
		Dim VarOffset As Integer
		Try
			If Not d Then

				' Resuming layout, polling for cancel and suspending again lets the grid repaint
				' and a cancel be checked before the bulk writes start.
				AppHost.Forms.GetActiveForm().DataSpread.ResumeLayout()
				ChartHelpers.PollForCancel()
				AppHost.Forms.GetActiveForm().DataSpread.SuspendLayout()

				_reader.OpenFile(PathHelper.OpenMode.Input, _filePath, False)
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

				' This loop skips VarNamesRow whole blocks, which include the names block itself,
				' so reading starts at the first data observation.
				For Ind1 = 1 To SourceFile.VarNamesRow
					For Ind3 = 1 To SourceFile.LinesPerObs
						Call _reader.ReadLineInto(TextFile)
					Next 'Ind3
				Next 'Ind1

				ObsNum = 0

				AppHost.Forms.GetActiveForm().SetHeight(_columnCount, 256)
				Do
					ObsNum = ObsNum + 1

					Call AppHost.Forms.GetActiveForm().SetTopChar(ObsNum, 1000)

					'Give an update message
					If ObsNum Mod 20 = 0 Then
						SetStatusText(_statusPrefix & StringTable.ReadString(442371) & ObsNum)
					End If

					LastVarNumInObs = 1
					VarOffset = 0
					For Lind1 = 1 To SourceFile.LinesPerObs
						Call _reader.ReadLineInto(TextFile)

						For Pos = 1 To FieldCounts(Lind1)
							Ind2 = Pos + VarOffset
							If SourceFile.ImportVar.Contains(Ind2) = True Then
								LastVarNumInObs = Array.IndexOf(SourceFile.ImportVar, Ind2)
								Call ProcDataHelpers.WriteCellText(Trim(Mid(TextFile, FieldStarts(Lind1, Pos), FieldLengths(Lind1, Pos))), ObsNum, LastVarNumInObs)
							End If
						Next
						VarOffset = VarOffset + FieldCounts(Lind1)

						' When the text ends partway through a block, the line loop stops, and the
						' outer loop's end test stops as well.
						If _reader.AtEndOfText() Then Exit For
					Next
				Loop Until _reader.AtEndOfText()

				ReDim _columnInfos(1)
				Exit Try

			End If

			' In the buffered path the file is reopened and the header blocks are skipped the same
			' way as in the direct path.
			_reader.OpenFile(PathHelper.OpenMode.Input, _filePath, False)
			' _cellValues is dimensioned for 50 observations by _columnCount columns, and the loop
			' below fills it until the text ends or MaxRowsPerPass is reached.
			ReDim _cellValues(50, _columnCount)
			For Ind1 = 1 To SourceFile.VarNamesRow
				For Ind3 = 1 To SourceFile.LinesPerObs
					Call _reader.ReadLineInto(TextFile)
				Next 'Ind3
			Next 'Ind1

			ObsNum = 0
			Do
				ObsNum = ObsNum + 1
				LastVarNumInObs = 1
				For Lind1 = 1 To SourceFile.LinesPerObs
					Call _reader.ReadLineInto(TextFile)
					For Posi = 1 To FieldCounts(Lind1)

						_cellValues(ObsNum, LastVarNumInObs) = Trim(Mid(TextFile, FieldStarts(Lind1, Posi), FieldLengths(Lind1, Posi)))
						LastVarNumInObs = LastVarNumInObs + 1

					Next 'Posi
					If _reader.AtEndOfText() Then Exit For
				Next 'Lind1
			Loop Until _reader.AtEndOfText() Or ObsNum = MaxRowsPerPass

			' RecordCount is the number of observations read in this pass.
			RecordCount = ObsNum
		Catch ex As Exception
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			MsgBox(GlobalSettings.UpdateMessages(484) & StringTable.ReadString(280206) & Format(Err.Number, "") & ErrorToString(Err.Number))
			HasError = True
		End Try
		' Close sits after the Try, so it runs whether or not the Catch reported an error.
		Call _reader.Close()

	End Sub

	Private Sub HighlightVarNameRow()
		Call NotesEditor.SelectAll()
		NotesEditor.SelectionColor = NotesEditor.ForeColor

		If SourceFile.VarNamesRow > 0 Then
			Dim Before, After, find1, find2, arraylen As Integer

			Before = SourceFile.LinesPerObs * (SourceFile.VarNamesRow - 1) + 1
			After = Before + SourceFile.LinesPerObs - 1
			' When _firstRow falls inside the names block, the red selection is extended by the
			' length of line _firstRow.
			If After >= _firstRow And Before <= _firstRow Then
				find1 = GetCharOffset(Before, 0)
				find2 = GetCharOffset(After + 1, 0)
				arraylen = find2 - find1 + GetLineLength(_firstRow)
			Else
				find1 = GetCharOffset(Before, 0)
				find2 = GetCharOffset(After + 1, 0)
				arraylen = find2 - find1
			End If

			NotesEditor.SelectionStart = find1
			NotesEditor.SelectionLength = arraylen
			NotesEditor.SelectionColor = System.Drawing.Color.Red

			' Text ahead of the names block is greyed. When Before lies past _firstRow, the whole
			' text is selected for grey instead.
			If SourceFile.VarNamesRow > 1 Then

				If Before <= _firstRow Then
					NotesEditor.SelectionStart = 0
					NotesEditor.SelectionLength = GetCharOffset(Before, 0)
				Else
					NotesEditor.SelectAll()
				End If

				NotesEditor.SelectionColor = System.Drawing.Color.LightGray
			End If

		End If

	End Sub

	Private Sub OnRichTextPaint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles LogoPicture.Paint
		DrawLineNumbers(e.Graphics)
	End Sub

	'=======================================================================
	Private Sub DrawLineNumbers(ByRef Graphic As System.Drawing.Graphics)

		Dim Ind1, Ind2 As Integer
		Dim Char1 As Integer
		Dim LineStart As Single
		Dim Position As System.Drawing.Point
		Dim LinePos As Integer
		Dim a4 As Single

		Dim thisctrl As RichTextBox = NotesEditor

		Try
			Dim SecondIndex As Integer

			SecondIndex = thisctrl.GetPositionFromCharIndex(thisctrl.GetFirstCharIndexFromLine(2)).Y
			Position = thisctrl.GetPositionFromCharIndex(thisctrl.GetFirstCharIndexFromLine(1))

			LineStart = SecondIndex - Position.Y
		Catch ex As Exception
			Exit Sub
		End Try

		If LineStart <= 0 Then
			Exit Sub
		End If

		' The probe point sits a third of a line below the top of the clip area, so the hit falls
		' on the first visible line.
		Position = New Point(0, CInt(Graphic.VisibleClipBounds.Y + LineStart / 3))
		Char1 = thisctrl.GetCharIndexFromPosition(Position)

		Ind1 = thisctrl.GetLineFromCharIndex(Char1)

		Position = thisctrl.GetPositionFromCharIndex(Char1)
		LinePos = Position.Y
		Graphic.Clear(HeadingUnderlinePanel.BackColor)

		Ind2 = Ind1
		' Numbers are drawn right-aligned to the picture width, one per line height, until they
		' pass the bottom of the clip area or the line number exceeds _dataRowStart.
		Do While a4 < Graphic.VisibleClipBounds.Y + Graphic.VisibleClipBounds.Height And Ind2 <= _dataRowStart
			a4 = LinePos + 0 + LineStart * (Ind2 - Ind1 - 1)
			Graphic.DrawString(Ind2.ToString, thisctrl.Font, Brushes.DarkBlue, LogoPicture.Width - Graphic.MeasureString(Ind2.ToString, thisctrl.Font).Width, a4)
			Ind2 = Ind2 + 1
		Loop
		thisctrl = Nothing

	End Sub

	Private Function GetCharOffset(ByVal LineIndex As Integer, ByVal Char1 As Integer) As Integer

		Dim LineIndex2 As Integer
		Dim LinesSkipped As Integer
		Dim Char2 As Integer
		Dim strFileInfo As String

		Dim txtbuf As New System.Text.StringBuilder(NotesEditor.Text)
		strFileInfo = Me.Text

		Dim TextLength As Object = txtbuf.Length
		Dim charLine As Char


		' The loop walks the text counting characters on the current line, and each line feed adds
		' that line's length plus one to LineIndex2. It stops once LineIndex-1 line feeds and
		' Char1 further characters have passed. For example, with "ab" & vbLf & "cd", LineIndex 2
		' and Char1 0, the result is 3.
		For icharLine As Integer = 0 To TextLength - 1
			charLine = txtbuf(icharLine)

			If LinesSkipped = LineIndex - 1 AndAlso Char2 = Char1 Then
				Exit For
			End If

			If charLine.Equals(Chr(10)) = False Then
				Char2 = Char2 + 1
			Else
				LineIndex2 = LineIndex2 + Char2 + 1
				LinesSkipped = LinesSkipped + 1
				Char2 = 0
			End If
		Next


		GetCharOffset = LineIndex2 + Char1
	End Function

	Private Function GetLineLength(ByVal _Nth As Integer) As Integer

		Dim ctrlLines As Integer = NotesEditor.Lines.Length

		' _Nth is 1-based, and any line outside the text returns 0.
		If _Nth <= ctrlLines And ctrlLines > 0 Then
			GetLineLength = NotesEditor.Lines(_Nth - 1).Length
		End If

	End Function

	''' <summary>
	''' Returns the data type of the first special-type entry mapped to ColNum, or Primary when no
	''' entry matches.
	''' </summary>
	Private Function GetSpecialDataType(ByVal ColNum As Integer) As Values.DataKind
		Dim J2 As Integer
		GetSpecialDataType = Values.DataKind.Primary
		For J2 = 1 To SourceFile.NumSpecialDataTypes
			If ColNum = SourceFile.SDTNewVarNo(J2) Then
				GetSpecialDataType = SourceFile.SDTDataType(J2)
				Exit For
			End If
		Next 'J2
	End Function


	Private Sub SetStatusText(_Message As String)
		' Without a header row, the form's own label is updated and cancel is polled; otherwise
		' the message is passed to the shared status display.
		If Not _hasHeaderRow Then
			ImportProgressLabel.Text = _Message
			Call RangeSolver.ShowWaitCursor()
			ChartHelpers.PollForCancel()
			ImportProgressLabel.Refresh()
			ProgressBar.Refresh()
		Else
			ProcDataHelpers.SetStatusMessage(_Message, True, True)
		End If
	End Sub

End Class
End Namespace
