Namespace ZENDEZO
Partial Public NotInheritable Class ReferenceIntervals
	Private Sub BuildPageTwo()
		'this subroutine delivers the report page for reference intervals

		Document.Ptt.Title = Headers(1) 'set the title of the page

		'set the analysis values in the index line of the report
		If CurrentVar.VarNo > 0 Then
			Document.Ptt.Line2a = Reporting.StringTable.ReadString(568275)
			' The footnote is always taken from the first group's first level, whatever the number
			' of groups.
			Document.Ptt.Line2b = Grid(1, 1).Footnote
		End If

		Dim QText As String = ""

		'set the title for the x - axis 
		Dim XText As String
		XText = ""

		Dim XTextSug As String = ""
		If VariableCount < 2 Then
			'no factors selected so far
			XText = Reporting.StringTable.ReadString(145225)
		Else

			'specific x - title if more than one group was selected
			If GroupRowCount > 1 Then
				XTextSug = Reporting.StringTable.ReadString(1324718)
			End If

			' The x-title is the display name of the first factor.
			XText = Trim(Reporting.ProcDataHelpers.GetVarDisplayName(Factors(1), CaptionIndex, 0))

		End If

		'set the title for the y - axis 
		OutputText = Reporting.StringTable.ReadString(1324842)
		Select Case GroupRowCount
			Case 1
				' With a single group, the y-title names that group through its first level's
				' label.
				OutputText = OutputText & Reporting.StringTable.ReadString(278327) & Grid(1, 1).FirstLabel
			Case Else
				If IsGrouped <> 0 Then OutputText = OutputText & Reporting.StringTable.ReadString(1324737)
		End Select

		'set the title of the report
		Reporting.AutoReportModule.SetReportTitleOnly(OutputText, 0, Document)

		If IsGrouped = 1 Then
			Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1324778), 0, SubtitleText, 0, Document, 3)
			Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1324815), 0, SubtitleText, 0, Document, 3)
		End If

		'insert the result table with the reference intervals tabulated
		Reporting.AutoReportModule.WriteSectionList(111, 91, Orientation, SectionLists)

		'column titles
		Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(940043), 0, Reporting.StringTable.ReadString(934605), 0, Reporting.StringTable.ReadString(939687), 0, Reporting.StringTable.ReadString(200780), 0, Reporting.StringTable.ReadString(941689), 0, Reporting.StringTable.ReadString(941689), 0, Reporting.StringTable.ReadString(1324875), 0, Reporting.StringTable.ReadString(1324894), 0, Document)
		Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(940043), 0, Reporting.StringTable.ReadString(934605), 0, Reporting.StringTable.ReadString(939687), 0, Reporting.StringTable.ReadString(200780), 0, Reporting.StringTable.ReadString(941689), 0, Reporting.StringTable.ReadString(941689), 0, Reporting.StringTable.ReadString(1324909), 0, Reporting.StringTable.ReadString(1324928), 0, Document)
		' XTextSug is empty unless more than one group is selected, so this heading cell is then
		' blank.
		Reporting.AutoReportModule.Invoke(XTextSug, 0, Reporting.StringTable.ReadString(934605), 0, Reporting.StringTable.ReadString(919226), 0, Reporting.StringTable.ReadString(200780), 0, Reporting.StringTable.ReadString(1324937), 0, Reporting.StringTable.ReadString(1324958), 0, Reporting.StringTable.ReadString(772886), 0, Reporting.StringTable.ReadString(772886), 0, Document)
		' The last heading row carries the x-axis title in the label column.
		Reporting.AutoReportModule.Invoke(XText, 0, Reporting.StringTable.ReadString(207229), 0, Reporting.StringTable.ReadString(837615), 0, Reporting.StringTable.ReadString(367712), 0, Reporting.StringTable.ReadString(1324979), 0, Reporting.StringTable.ReadString(1325000), 0, Reporting.StringTable.ReadString(1325021), 0, Reporting.StringTable.ReadString(828110), 0, Document)

		'loop on groups
		For CurrentRow = 1 To GroupRowCount

			' A group heading row is written only when there are several groups and several
			' factors. It spans VariableCount + 2 columns.
			If GroupRowCount > 1 And VariableCount > 1 Then
				'write line with group information
				Reporting.AutoReportModule.WriteCell(Grid(CurrentRow, 1).FirstLabel, 0, Document, VariableCount + 2, True, True, "", Reporting.StringTable.ReadString(50523), 0)
			End If

			Dim FacLen As Integer = VariableCount
			' With more than one factor, one extra row per group is written for all levels
			' combined.
			If VariableCount > 1 Then FacLen = VariableCount + 1

			'loop on rows
			For ColumnIndex = 1 To FacLen

				Dim ColumnLevel As Int32 = ColumnIndex
				' Level index 0 of Grid holds the row for all levels combined. With VariableCount
				' = 3, ColumnIndex runs 1 to 4 and the fourth pass reads Grid(CurrentRow, 0).
				If ColumnLevel = VariableCount + 1 Then ColumnLevel = 0 'all levels of all factors

				'extract the information from the reference intervals structure
				RowValues = New Object(8) {}
				With Grid(CurrentRow, ColumnLevel)
					' With fewer than two factors the row is labelled by its group, using
					' FirstLabel when ungrouped and SecondLabel when grouped. Otherwise it is
					' labelled by the level caption.
					If VariableCount < 2 Then
						If IsGrouped = 0 Then
							RowValues(0) = .FirstLabel
						Else
							RowValues(0) = .SecondLabel
						End If
					Else
						RowValues(0) = .Caption
					End If
					RowValues(1) = .SampleCount
					RowValues(2) = Reporting.ListSamples.FormatNumberValue(.ConfidenceRange, FormatMaskA)
					RowValues(3) = Reporting.ListSamples.FormatNumberValue(.Value4, FormatMaskD)
					RowValues(4) = Reporting.ListSamples.FormatNumberValue(.LowerLimitLow, FormatMaskE)
					' Both confidence bounds of a limit share one format mask, so they show the
					' same number of digits.
					RowValues(5) = Reporting.ListSamples.FormatNumberValue(.LowerLimitHigh, FormatMaskE)
					RowValues(6) = Reporting.ListSamples.FormatNumberValue(.EndNode, FormatMaskH)
					RowValues(7) = Reporting.ListSamples.FormatNumberValue(.UpperLimitLow, FormatMaskB)
					RowValues(8) = Reporting.ListSamples.FormatNumberValue(.UpperLimitHigh, FormatMaskB)
				End With
				' Cells are passed in display order, not array order: label, range, lower limit,
				' upper limit, then the lower limit's two confidence bounds and the upper limit's
				' two bounds.
				Reporting.AutoReportModule.AppendValues(RowValues(0), 0, RowValues(2), 0, RowValues(3), 0, RowValues(6), 0, RowValues(4), 0, RowValues(5), 0, RowValues(7), 0, RowValues(8), 0, Document, "", ReportMode)
			Next 'next row
		Next 'next group

		'produce the results table
		Reporting.AutoReportModule.ApplyKeepTogetherLayout(Document, Reporting.MatrixPrintHelpers.Defaults.Center, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
	End Sub
End Class
End Namespace
