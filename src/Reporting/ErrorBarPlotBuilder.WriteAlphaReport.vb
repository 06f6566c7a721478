' Two report writers share one layout. They walk every block of every group in Sections2 from
' group 0 to _lastGroupIndex and emit one table row per block row. WriteAlphaReport adds a t
' value, a probability and a significance mark to each row. WriteConfidenceReport adds lower and
' upper confidence limits instead. Both use _rowsWritten to emit the column headers once, before
' the first row of the first block that has rows. After the rows, each calls ReportStage and then
' the same keep-together layout.
Namespace Reporting
	
	Partial Friend NotInheritable Class ErrorBarPlotBuilder
		
		Private Sub WriteAlphaReport()
			Dim grp As Integer
			Dim newGroup As Boolean
			Dim blk As Integer
			Dim i As Integer
			
			' The check covers only group 0, so a report with no blocks in its first group writes
			' nothing, whatever later groups hold.
			If Sections2(0).BlockCount = 0 Then Exit Sub
			
			_rowsWritten = 0
			StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(924812))
			For grp = 0 To _lastGroupIndex
				' An equation cell is wanted at the start of a group only when more than one group
				' exists.
				newGroup = _lastGroupIndex > 0
				For blk = 1 To Sections2(grp).BlockCount
					With Sections2(grp).Blocks(blk)
						For i = 1 To .RowCount
							If _rowsWritten = 0 Then
								AutoReportModule.SetReportTitleOnly(StringTable.ReadString(661502), 0, Context)
								' The denominator degrees of freedom in the header come from the
								' first row written and are not read again for later rows or
								' groups.
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(924895), 0, .Rows(i).Stats.DenDF, 0, Context, 3)
								WriteSummaryHeader()
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(924956), 0, StringTable.ReadString(924993), 0, Context, 3)
								AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(925052), 0, "", 0, StringTable.ReadString(924420), 0, "", 0, "", 0, Context)
								AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(825914), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(924443), 0, "", 0, StringTable.ReadString(822485), 0, Context)
								' The last header column includes the alpha level from
								' Options.AlphaTestsStr.
								AutoReportModule.Invoke(StringTable.ReadString(397575), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(925063), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(917988) & Options.AlphaTestsStr & StringTable.ReadString(923872), 0, Context)
								' This reasserts the group-start flag, so the equation cell still
								' follows the headers.
								newGroup = _lastGroupIndex > 0
							End If
							' The block title is written before the first row of each block. When
							' _analysisCode is 428, Intercept blocks get no title or equation
							' cell, and their rows still print.
							If (i = 1 Or _rowsWritten = 0) AndAlso (Not (_analysisCode = 428) Or Not (.Kind = LogLinearModels.GroupKind.Intercept)) Then
								If newGroup Then
									' The equation cell spans RowCount + 3 rows and the title cell
									' spans RowCount + 1. newGroup is cleared afterwards, so each
									' group gets at most one equation cell.
									AutoReportModule.WriteCell(FormatEquation(grp, 0), 0, Context, .RowCount + 3, True, True, "", StringTable.ReadString(50523), 0)
									newGroup = False
								End If
								AutoReportModule.WriteCell(.Title, 0, Context, .RowCount + 1, True, True, "", StringTable.ReadString(50523), 0)
							End If
							_rowsWritten += 1
							_significanceMark = ""
							' A ProbLevel of exactly -1.7E+308 leaves the mark empty. Otherwise
							' the mark is chosen by comparing ProbLevel with the alpha level,
							' inclusive: with AlphaTests 0.05, a ProbLevel of 0.05 gets the first
							' mark and 0.2 gets the second.
							If .Rows(i).Stats.ProbLevel <> -1.7E+308 Then
								If .Rows(i).Stats.ProbLevel <= Options.AlphaTests Then
									_significanceMark = StringTable.ReadString(202321)
								Else
									_significanceMark = StringTable.ReadString(202328)
								End If
							End If
							' Slot 0 is never filled. Slots 1 to 7 match the column count of 7
							' passed to AddModelRow.
							ReDim _rowValues(7)
							_rowValues(1) = .Rows(i).Stats.Label
							_rowValues(2) = .Rows(i).Term
							_rowValues(3) = ListSamples.FormatNumberValue(.Rows(i).Stats.Mean, Options.Fmt(5))
							_rowValues(4) = ListSamples.FormatNumberValue(.Rows(i).Stats.SE, Options.Fmt(11))
							_rowValues(5) = ListSamples.FormatNumberValue(.Rows(i).Stats.T, Options.Fmt(12))
							_rowValues(6) = ListSamples.FormatNumberValue(.Rows(i).Stats.ProbLevel, Options.Fmt(8))
							_rowValues(7) = _significanceMark
							AutoReportModule.AddModelRow(7, Options.SkipChars, _rowValues, _lineCounter, Context)
						Next i
					End With
				Next blk
				' A blank row separates groups but does not follow the last one. With
				' _lastGroupIndex 2, blank rows follow groups 0 and 1 only.
				If _lastGroupIndex > 0 And grp < _lastGroupIndex Then
					AutoReportModule.AppendRow(Context)
				End If
			Next grp
			ReportStage()
			' Only the alpha report left-justifies column 7, which holds the significance mark.
			AutoReportModule.SetColumnJustificationAt(7, MatrixPrintHelpers.Defaults.Left, Context)
			AutoReportModule.ApplyKeepTogetherLayout(Context, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
		End Sub
		
		Private Sub WriteConfidenceReport()
			Dim grp As Integer
			Dim newGroup As Boolean
			Dim blk As Integer
			Dim i As Integer
			
			If Sections2(0).BlockCount = 0 Then Exit Sub
			
			_rowsWritten = 0
			StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(925084))
			For grp = 0 To _lastGroupIndex
				newGroup = _lastGroupIndex > 0
				For blk = 1 To Sections2(grp).BlockCount
					With Sections2(grp).Blocks(blk)
						For i = 1 To .RowCount
							If _rowsWritten = 0 Then
								AutoReportModule.SetReportTitleOnly(StringTable.ReadString(661463), 0, Context)
								AutoReportModule.AppendFormattedNumber(StringTable.ReadString(924895), 0, .Rows(i).Stats.DenDF, 0, Context, 3)
								WriteSummaryHeader()
								' Both limit headers embed the confidence level from
								' Options.ConfLevelStr.
								AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(925052), 0, "", 0, StringTable.ReadString(370220) & Options.ConfLevelStr & StringTable.ReadString(29421), 0, StringTable.ReadString(370291) & Options.ConfLevelStr & StringTable.ReadString(29421), 0, Context)
								AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(825914), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(872413), 0, StringTable.ReadString(872413), 0, Context)
								AutoReportModule.Invoke(StringTable.ReadString(397575), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(925137), 0, StringTable.ReadString(925137), 0, Context)
								newGroup = _lastGroupIndex > 0
							End If
							If (i = 1 Or _rowsWritten = 0) AndAlso (Not (_analysisCode = 428) Or Not (.Kind = LogLinearModels.GroupKind.Intercept)) Then
								If newGroup Then
									AutoReportModule.WriteCell(FormatEquation(grp, 0), 0, Context, .RowCount + 3, True, True, "", StringTable.ReadString(50523), 0)
									newGroup = False
								End If
								AutoReportModule.WriteCell(.Title, 0, Context, .RowCount + 1, True, True, "", StringTable.ReadString(50523), 0)
							End If
							_rowsWritten += 1
							' Six value slots are used here, with slot 0 unused. LCL and UCL take
							' the same number format as the mean.
							ReDim _rowValues(6)
							_rowValues(1) = .Rows(i).Stats.Label
							_rowValues(2) = .Rows(i).Term
							_rowValues(3) = ListSamples.FormatNumberValue(.Rows(i).Stats.Mean, Options.Fmt(5))
							_rowValues(4) = ListSamples.FormatNumberValue(.Rows(i).Stats.SE, Options.Fmt(11))
							_rowValues(5) = ListSamples.FormatNumberValue(.Rows(i).Stats.LCL, Options.Fmt(5))
							_rowValues(6) = ListSamples.FormatNumberValue(.Rows(i).Stats.UCL, Options.Fmt(5))
							AutoReportModule.AddModelRow(6, Options.SkipChars, _rowValues, _lineCounter, Context)
						Next i
					End With
				Next blk
				If _lastGroupIndex > 0 And grp < _lastGroupIndex Then
					AutoReportModule.AppendRow(Context)
				End If
			Next grp
			ReportStage()
			AutoReportModule.ApplyKeepTogetherLayout(Context, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
		End Sub
		
	End Class
	
End Namespace
