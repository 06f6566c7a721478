' Computes degrees of freedom for each ANOVA term and writes the ANOVA table into the report.
' FillNotes adds a line to the notes box and fills Counts with each term's degrees of freedom.
' BuildReport6 reads Counts with TermSumSquares and GroupKeys to build mean squares, F ratios and
' p-values, then appends error, total and count rows, so Counts must be filled first.
Imports Extreme.Mathematics
Imports System.Math


Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder

	Private Sub FillNotes()

		'Adjust NotesTab:
		With _panel
			StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(921203))
		End With

		'Degrees of Freedom
		For FactorIndex = 1 To Config.StartIndex
			' Terms whose string contains the marker from entry 37525 are skipped and keep any
			' value already in Counts.
			If InStr(FactorStrings(FactorIndex, 0), StringTable.ReadString(37525)) = 0 Then
				ColumnCount = Len(FactorStrings(FactorIndex, 0))
				LetterIndex = 0
				Hits = 1
				TermDf = 1
				Do
					LetterIndex = LetterIndex + 1
					Title = Mid(FactorStrings(FactorIndex, 0), LetterIndex, 1)
					If Title = StringTable.ReadString(37525) Then
						Hits = 0
					ElseIf Title = StringTable.ReadString(37224) Then
						Hits = 1
					Else
						' Each letter maps to a factor index through Asc minus 64, so "A" is
						' Dimensions(1). The term's degrees of freedom are the product of (levels
						' minus Hits): "AB" with 3 and 4 levels gives 2 * 3 = 6.
						TermDf = TermDf * (Dimensions(Asc(Title) - 64) - Hits)
					End If
				Loop While LetterIndex <> ColumnCount
				Counts(FactorIndex) = TermDf
			End If
			' A negative product is clamped to 0, so BuildReport6 shows no mean square or F test
			' for that term.
			If Counts(FactorIndex) < 0 Then
				Counts(FactorIndex) = 0
			End If
		Next


	End Sub 'FillNotes

	Private Sub BuildReport6()

		If Config.Width > 0 Then
			' Config.Width acts as the residual degrees of freedom. When it is zero, the error
			' mean square stays 0, which suppresses any F test that uses it as the denominator.
			ErrorMeanSquare = ErrorSS / Config.Width
		Else
			ErrorMeanSquare = 0
		End If
		TotalMeanSquare = TotalSS / (Config.Height - 1)

		'Total Number of Groups
		ActiveCount = 0
		For Hits = 1 To Config.StartIndex
			If Flags(Hits) = 1 Then
				ActiveCount = ActiveCount + 1
				' The heading and column titles are written only when the first active term
				' appears, so no header is written if no Flags entry is 1.
				If ActiveCount = 1 Then
					AutoReportModule.ApplyRulerJustifications(Rulers(6), Cursor)
					AutoReportModule.SetReportTitleOnly(StringTable.ReadString(872436), 0, Cursor)
					AutoReportModule.Invoke(Labels(20), 0, "", 0, Labels(78), 0, Labels(80), 0, "", 0, Labels(28), 0, Cursor)
					AutoReportModule.Invoke(Labels(30), 0, Labels(21), 0, Labels(79), 0, Labels(90), 0, Labels(27), 0, Labels(81), 0, Cursor)
				End If
				_rowValues = New Object(7) {}
				TermDf = Counts(Hits)
				WriteRow = 1

				Select Case Hits
					Case 1
						_rowValues(1) = FirstFactorName
					Case 2
						' Rows 2 and 3 are still computed when OmitSecondFactor is nonzero, but they are
						' not written.
						If OmitSecondFactor <> 0 Then WriteRow = 0
						_rowValues(1) = SecondFactorName
					Case 3
						If OmitSecondFactor <> 0 Then WriteRow = 0
						_rowValues(1) = StringTable.ReadString(1111267)
				End Select

				_rowValues(2) = TermDf
				_rowValues(3) = TermSumSquares(Hits)

				If TermDf > 0 Then
					TermMeanSquare = TermSumSquares(Hits) / TermDf
					_rowValues(4) = TermMeanSquare
					If GroupKeys(Hits) > 0 Then
						' If the term's key equals ErrorTermIndex, the residual mean square and
						' Config.Width form the denominator. Otherwise another term's mean square
						' and degrees of freedom are used.
						If GroupKeys(Hits) = ErrorTermIndex Then
							DenominatorMeanSquare = ErrorMeanSquare
							DenominatorDf = Config.Width
							If DenominatorDf = 0 Then
								DenominatorMeanSquare = 0
							End If
						Else
							DenominatorDf = Counts(GroupKeys(Hits))
							If DenominatorDf > 0 Then
								DenominatorMeanSquare = TermSumSquares(GroupKeys(Hits)) / Counts(GroupKeys(Hits))
							Else
								DenominatorMeanSquare = 0
							End If
						End If

						' F and p are filled only for a positive denominator. Otherwise columns 5
						' and 6 stay Nothing and print blank.
						If DenominatorMeanSquare > 0 Then

							FRatio = TermMeanSquare / DenominatorMeanSquare
							NumeratorDf = TermDf
							' The CDF gives the lower tail, so the p-value is its complement. A
							' CDF of 0.97 gives p = 0.03, and F = 0 forces p = 1.
							PValue = DistributionFunctions.FDistributionCdf(FRatio, NumeratorDf, DenominatorDf)
							If FRatio > 0 Then
								PValue = 1 - PValue
							Else
								PValue = 1
							End If
							_rowValues(5) = ListSamples.FormatNumberValue(FRatio, StringTable.ReadString(933700))
							_rowValues(6) = ListSamples.FormatNumberValue(PValue, StringTable.ReadString(917582))
							' A significant p-value gets the marker from entry 195739 appended to
							' the formatted F value.
							If PValue >= 0 And PValue < SignificanceLevel Then
								_rowValues(5) = _rowValues(5) & StringTable.ReadString(195739)
							End If
						End If
					End If
				End If

				If WriteRow <> 0 Then
					AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, Cursor, "", 0)
				End If
			End If
		Next

		'Total row of results
		_rowValues = New Object(4) {}
		_rowValues(1) = StringTable.ReadString(472338)
		_rowValues(2) = Config.Width
		_rowValues(3) = ErrorSS
		' With no residual degrees of freedom, the mean square cell is left empty instead of
		' showing 0.
		If Config.Width > 0 Then
			_rowValues(4) = ErrorMeanSquare
		End If
		AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, Cursor, "", 0)

		_rowValues = New Object(3) {}
		_rowValues(1) = Labels(32)
		_rowValues(2) = Config.Height - 1
		_rowValues(3) = TotalSS
		AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, Cursor, "", 0)

		' The last row shows Config.Height itself, one more than the total degrees of freedom
		' above.
		AutoReportModule.AppendValues(Labels(43), 0, Config.Height, ValuePrecision, Cursor, "", 0)

		AutoReportModule.ApplyKeepTogetherLayout(Cursor, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub 'BuildReport6
End Class
End Namespace
