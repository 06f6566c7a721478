' Fills a numbered array of header strings from the string table, then lays out the first report
' page into the shared Document. The page is a title, an optional second title line, column
' labels, two header rows, and one eight-column row per grid cell visited. Data comes from the
' shared Grid, indexed by group row and column level. FillLests must run before BuildPageOne,
' because the title is read from Headers(1).
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ReferenceIntervals

	Private Sub FillLests()
		' ReDim without Preserve discards any earlier contents and gives indices 0 to 140; slots
		' not assigned below stay Nothing.
		ReDim Headers(140)

		Headers(1) = StringTable.ReadString(1324632)
		Headers(2) = StringTable.ReadString(824379)
		Headers(3) = StringTable.ReadString(824394)
		Headers(5) = StringTable.ReadString(283687)
		Headers(6) = StringTable.ReadString(822335)
		Headers(7) = StringTable.ReadString(294197)
		Headers(64) = StringTable.ReadString(598039)
		Headers(66) = StringTable.ReadString(842203)
		Headers(67) = StringTable.ReadString(842244)
		Headers(75) = StringTable.ReadString(75747)
		Headers(76) = StringTable.ReadString(842279)
		Headers(81) = StringTable.ReadString(566383)
		Headers(91) = StringTable.ReadString(203830)
		Headers(94) = StringTable.ReadString(842383)
		Headers(110) = StringTable.ReadString(842428)
		Headers(111) = StringTable.ReadString(666408)
		Headers(112) = StringTable.ReadString(365605)
		Headers(113) = StringTable.ReadString(108516)
		Headers(114) = StringTable.ReadString(834518)
		Headers(115) = StringTable.ReadString(423334)
		Headers(116) = StringTable.ReadString(842451)
		Headers(117) = StringTable.ReadString(842466)
		Headers(118) = StringTable.ReadString(842495)
		Headers(119) = StringTable.ReadString(597025)
		Headers(120) = StringTable.ReadString(97105)
		Headers(121) = StringTable.ReadString(842514)
		Headers(122) = StringTable.ReadString(306785)
		Headers(123) = StringTable.ReadString(822308)
		Headers(124) = StringTable.ReadString(205124)
		Headers(126) = StringTable.ReadString(1324685)
		Headers(127) = StringTable.ReadString(204453)
	End Sub
 
	Private Sub BuildPageOne()

		' Title and Line 2 information
		Document.Ptt.Title = Headers(1)
		' The second title line is written only when VarNo is positive, and its text comes from
		' the footnote of Grid cell (1, 1).
		If CurrentVar.VarNo > 0 Then
			Document.Ptt.Line2a = StringTable.ReadString(568275)
			Document.Ptt.Line2b = Grid(1, 1).Footnote
		End If

		'Build Column label String
		Dim t1 As String
		t1 = ""
		Dim pop As String = ""
		Dim numlevels As Integer
		Dim j As Integer

		'Left Label

		If VariableCount < 2 Then
			' With fewer than two variables the left label is a fixed string; otherwise it is the
			' trimmed display name of the first factor, and pop is set only when there are several
			' group rows.
			t1 = StringTable.ReadString(145225)
		Else
			If GroupRowCount > 1 Then
				pop = StringTable.ReadString(1324718)
			End If
			t1 = Trim(ProcDataHelpers.GetVarDisplayName(Factors(1), CaptionIndex, 0))
		End If

		'SuperLeft Label
		OutputText = StringTable.ReadString(203830)
		Select Case GroupRowCount
			Case 1
				' A single group row appends that row's first label to the super-left label; with
				' several rows a fixed suffix is added only when IsGrouped is nonzero.
				OutputText = OutputText & StringTable.ReadString(278327) & Grid(1, 1).FirstLabel
			Case Else
				If IsGrouped <> 0 Then
					OutputText = OutputText & StringTable.ReadString(1324737)
				End If
		End Select

		AutoReportModule.SetReportTitleOnly(OutputText, 0, Document)
		' Subtitles require IsGrouped to equal exactly 1, a narrower test than the nonzero check
		' used above.
		If IsGrouped = 1 Then
			AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1324778), 0, SubtitleText, 0, Document, 3)
			AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1324815), 0, SubtitleText, 0, Document, 3)
		End If

		Call AutoReportModule.WriteSectionList(111, 91, Orientation, SectionLists)

		' Top Headers
		AutoReportModule.Invoke(pop, 0, StringTable.ReadString(525666), 0, StringTable.ReadString(934605), 0, StringTable.ReadString(529474), 0, StringTable.ReadString(919226), 0, StringTable.ReadString(200780), 0, StringTable.ReadString(200780), 0, StringTable.ReadString(200780), 0, Document)
		' This second header row starts with t1, the first with pop; each row has eight columns to
		' match RowValues(0) through RowValues(7).
		AutoReportModule.Invoke(t1, 0, StringTable.ReadString(623568), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(11769), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(423122), 0, StringTable.ReadString(83264), 0, StringTable.ReadString(83279), 0, Document)

		For CurrentRow = 1 To GroupRowCount
			' A label row spanning VariableCount + 2 cells separates groups only when there are
			' several group rows and several variables.
			If GroupRowCount > 1 And VariableCount > 1 Then AutoReportModule.WriteCell(Grid(CurrentRow, 1).FirstLabel, 0, Document, VariableCount + 2, True, True, "", StringTable.ReadString(50523), 0)

			numlevels = VariableCount
			If VariableCount > 1 Then
				' For example, VariableCount 3 gives four levels: ColumnIndex 1 to 3 read Grid
				' columns 1 to 3, and 4 is remapped to column 0, so column 0 prints last; with
				' VariableCount 1 only column 1 is read.
				numlevels = VariableCount + 1
			End If
			For ColumnIndex = 1 To numlevels

				j = ColumnIndex
				If j = VariableCount + 1 Then j = 0

				' Reallocating clears the previous row's strings before refilling.
				ReDim RowValues(8)
				With Grid(CurrentRow, j)
					' The row caption is the first or second label with one variable, depending on
					' IsGrouped, and the cell caption otherwise.
					If VariableCount < 2 Then
						If IsGrouped = 0 Then
							RowValues(0) = .FirstLabel
						Else
							RowValues(0) = .SecondLabel
						End If
					Else
						RowValues(0) = .Caption
					End If
					RowValues(1) = .CountText
					RowValues(2) = ListSamples.FormatNumberValue(.ConfidenceRange, FormatMaskA)
					RowValues(3) = ListSamples.FormatNumberValue(.Value3, FormatMaskC)
					RowValues(4) = ListSamples.FormatNumberValue(.Value4, FormatMaskD)
					RowValues(5) = ListSamples.FormatNumberValue(.Value5, FormatMaskC)
					RowValues(6) = ListSamples.FormatNumberValue(.Value6, FormatMaskC)
					RowValues(7) = ListSamples.FormatNumberValue(.Value7, FormatMaskC)
				End With

				AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, Document, "", ReportMode)

			Next
		Next

		' Layout and spacing are applied once, after all rows have been appended.
		Call AutoReportModule.ApplyKeepTogetherLayout(Document, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

	End Sub
End Class
End Namespace
