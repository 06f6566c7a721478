' Computes an F-approximation tail probability from two dimensions and a ratio statistic, scores
' each filtered record on two sets of coefficients, and prints those scores as a table.
' ComputeCoefficients works only on class fields and leaves its result in ItemWeight.
' ReduceDimensions standardizes each active row, can remove the part explained by supplementary
' columns, and fills SelectionFlags and TransformedScores. WriteReport reads both arrays, so
' ReduceDimensions must run first; ReduceDimensions sets HasComputed only when it reaches its end.
Namespace Reporting
Partial Friend NotInheritable Class FactorAnalysis
	Private Sub ComputeCoefficients()
		ChartHelpers.PollForCancel()
	
		'Compute other basic stuff
		ZScore = Spacing * ResidualMax
	
		' Degrees of freedom use the smaller of FactorCount and TotalItems.
		If FactorCount < TotalItems Then
			TotalWeight = ObservationTotal - SupplementCount - FactorCount - 1.0
		Else
			TotalWeight = ObservationTotal - SupplementCount - TotalItems - 1.0
		End If
	
	
		AlphaLevel = (Math.Abs(Spacing - ResidualMax) - 1.0) / 2.0
		ConvergenceLimit = (TotalWeight - Spacing - 1.0) / 2.0
	
		' SumXY gets the smaller dimension and SumXX the larger.
		If Spacing < ResidualMax Then
			SumXY = Spacing
			SumXX = ResidualMax
		Else
			SumXY = ResidualMax
			SumXX = Spacing
		End If
		' With Spacing=2 and ResidualMax=3, ZScore is 6 and MinLoading is 1.
		MinLoading = (ZScore - 2.0) / 4.0
	
		MaxLoading = TotalWeight - (Spacing - ResidualMax + 1.0) / 2.0
		Fraction = Spacing * Spacing + ResidualMax * ResidualMax - 5.0
	
		' For those values the denominator is 4+9-5=8, so Fraction is sqrt((36-4)/8)=2. For 1 and
		' 2 the denominator is 0, and Fraction falls back to 1.
		If Fraction > 0.0 Then
			Fraction = Math.Sqrt((ZScore * ZScore - 4.0) / Fraction)
		Else
			Fraction = 1.0
		End If
	
		Label1Value = ZScore
		' The numerator degrees of freedom are ZScore, and the denominator degrees of freedom are
		' MaxLoading*Fraction minus twice MinLoading.
		Label2Value = MaxLoading * Fraction - 2.0 * MinLoading
	
		If Fraction > 0.0 Then
			If CurrentValue > 0.0 Then
				' The statistic is (1-V^(1/Fraction))/V^(1/Fraction) scaled by the ratio of
				' degrees of freedom. With V=0.25 and Fraction=2, the root is 0.5, giving 1 times
				' Label2Value/6.
				ItemValue = Math.Pow(CurrentValue, 1.0 / Fraction)
				ItemValue = (1.0 - ItemValue) / ItemValue * (Label2Value / Label1Value)
			ElseIf CurrentValue = 0.0 Then
				ItemValue = 0.0
			Else
				ItemValue = 0.0
				' A negative ratio gives a zero statistic and sets a warning instead of failing.
				WarningText = StringTable.ReadString(946660)
			End If
		Else
			ItemValue = 0.0
		End If
	
		' Clamping keeps the statistic and both degrees of freedom non-negative before the CDF
		' call.
		If ItemValue < 0.0 Then
			ItemValue = 0.0
		End If
	
		If Label1Value < 0.0 Then
			Label1Value = 0.0
		End If
	
		If Label2Value < 0.0 Then
			Label2Value = 0.0
		End If
	
		MinEigenvalue = Label1Value
		MaxEigenvalue = Label2Value
		' ItemWeight is the upper-tail probability, so it equals 1 when the statistic is zero.
		ItemWeight = 1.0 - DistributionFunctions.FDistributionCdf(ItemValue, MinEigenvalue, MaxEigenvalue)
	End Sub
	Private Sub ReduceDimensions()
	
		' Does nothing until the earlier computation has flagged IsComputed.
		If IsComputed = 0 Then
			Exit Sub
		End If
	
		ExtractedCount = 0
	
		If SupplementCount > 0 Then
		
			' SupplementMatrix is inverted in place, and a zero ErrorCode is treated as failure.
			MatrixPrintHelpers.InvertWithDeterminant(SupplementMatrix, SupplementCount, ErrorCode, Tolerance)
			If ErrorCode = 0.0 Then
				ErrorText = MessageTable(62)
				Exit Sub
			End If
		
			' Row c, columns 1..SupplementCount hold the coefficients for predicting component c
			' from the supplementary columns, found by multiplying ProjectionMatrix by the
			' inverse.
			LoadingMatrix = New Double(ComponentCount, SupplementCount) {}
			For ColumnCursor = 1 To ComponentCount
				For RowCursor = 1 To SupplementCount
					For ColumnPointer = 1 To SupplementCount
						LoadingMatrix(ColumnCursor, RowCursor) = LoadingMatrix(ColumnCursor, RowCursor) + ProjectionMatrix(ColumnCursor, ColumnPointer) * SupplementMatrix(ColumnPointer, RowCursor)
					Next ColumnPointer
				Next RowCursor
			Next ColumnCursor
		
			For ColumnCursor = 1 To ComponentCount
				For RowCursor = 1 To SupplementCount
					LoadingMatrix(ColumnCursor, 0) = LoadingMatrix(ColumnCursor, 0) + LoadingMatrix(ColumnCursor, RowCursor) * ProjectionMatrix(ColumnCursor, RowCursor)
				Next RowCursor
				' Column 0 holds sqrt(|sum of coefficient times projection - 1|), which is used
				' later as a per-component scale divisor.
				LoadingMatrix(ColumnCursor, 0) = Math.Sqrt(Math.Abs(LoadingMatrix(ColumnCursor, 0) - 1.0))
			Next ColumnCursor
		End If
	
		ChartHelpers.PollForCancel()
	
		' ALLOCATE WORK MATRICES
		CenteredValues = New Double(ColumnCount) {}
	
		' At least two observations are required before any rows are scored.
		If ObservationTotal < 2.0 Then
			ErrorText = MessageTable(63)
			Exit Sub
		End If
	
		SelectionFlags = New Integer(RecordCount) {}
		' Columns 1..GroupCount receive the first score set, and GroupCount+1..2*GroupCount
		' receive the second.
		TransformedScores = New Double(RecordCount, 2 * GroupCount) {}
	
	
		For ColumnPointer = 1 To RecordCount
			' Cancellation is polled every 20 records to keep large loops responsive.
			If ColumnPointer Mod 20 = 0 Then
				ChartHelpers.PollForCancel()
			End If
		
			If FilterEvaluator.CanShowRow(ColumnPointer, True) Then
				' ROW IS NOT MARKED, IT IS ACTIVE
				ProcDataHelpers.LoadRowValuesOrBlank(ColumnPointer, ColumnCount, ValueTypes, DataRows, ReadError)
			
				' Only rows that pass the filter and load without error are flagged and counted,
				' so WriteReport prints just these.
				If ReadError = 0 Then
					SelectionFlags(ColumnPointer) = 1
				
					' Increment number of analyzed rows
					ExtractedCount = ExtractedCount + 1
				
					'  BUILD X DATA FOR OBS
					For ColumnCursor = 1 To ColumnCount
						CenteredValues(ColumnCursor) = CDbl(DataRows(ValueTypes(ColumnCursor).VarNo))
					Next ColumnCursor
				
					For RowIndex = 1 To ItemCount
						' Each value is centered on its mean and divided by ColumnSquares. Columns
						' whose ColumnSquares is not above Tolerance become 0, which avoids
						' division by a near-zero value.
						If ColumnSquares(RowIndex) > Tolerance Then
							Difference = CenteredValues(RowIndex) - ColumnMeans(RowIndex)
							Difference = Difference / ColumnSquares(RowIndex)
							CenteredValues(RowIndex) = Difference
						Else
							CenteredValues(RowIndex) = 0.0
						End If
					Next RowIndex
				
					' Supplementary values sit after ComponentCount. Their predicted share is
					' subtracted, and the result is rescaled only when the column-0 scale is
					' non-negligible.
					If SupplementCount > 0 Then
						For ColumnCursor = 1 To ComponentCount
							Accumulator = 0.0
							For RowCursor = 1 To SupplementCount
								Accumulator = Accumulator + CenteredValues(ComponentCount + RowCursor) * LoadingMatrix(ColumnCursor, RowCursor)
							Next RowCursor
							CenteredValues(ColumnCursor) = CenteredValues(ColumnCursor) - Accumulator
							If Math.Abs(LoadingMatrix(ColumnCursor, 0)) > Tolerance Then
								CenteredValues(ColumnCursor) = CenteredValues(ColumnCursor) / LoadingMatrix(ColumnCursor, 0)
							End If
						Next ColumnCursor
					End If
				
					For ColumnCursor = 1 To GroupCount
						Accumulator = 0.0
						' The first score set uses the first FactorCount values with
						' CovarianceScratch.
						For RowCursor = 1 To FactorCount
							Accumulator = Accumulator + CenteredValues(RowCursor) * CovarianceScratch(RowCursor, ColumnCursor)
						Next RowCursor
						TransformedScores(ColumnPointer, ColumnCursor) = Accumulator
					Next ColumnCursor
				
					For ColumnCursor = 1 To GroupCount
						Accumulator = 0.0
						' The second score set uses the TotalItems values that follow FactorCount,
						' with Rotation.
						For RowCursor = 1 To TotalItems
							Accumulator = Accumulator + CenteredValues(RowCursor + FactorCount) * Rotation(RowCursor, ColumnCursor)
						Next RowCursor
						TransformedScores(ColumnPointer, ColumnCursor + GroupCount) = Accumulator
					Next ColumnCursor
				End If
			
				' End of active row test
			End If
		Next ColumnPointer
	
		' CLEAN UP
	
		If SupplementCount > 0 Then
			Array.Clear(LoadingMatrix,0,LoadingMatrix.Length)
		End If
	
		Array.Clear(CenteredValues,0,CenteredValues.Length)
	
		' Reaching here marks the scores as usable.
		HasComputed = 1
	End Sub
	Private Sub WriteReport()
	
		ChartHelpers.PollForCancel()
	
	
		StyleMapper.AppendLine(Panel.RichTextBox_Notes, MessageTable(2))
	
	
		' The title and column headers are written once, just before the first selected record.
		HeaderWritten = 0
		For ColumnPointer = 1 To RecordCount
			If SelectionFlags(ColumnPointer) > 0 Then
				If HeaderWritten = 0 Then
				
					AutoReportModule.SetReportTitleOnly(MessageTable(64), 0, Report)
				
					AutoReportModule.ApplyRulerJustifications(Rulers(8), Report)
				
					' Slot 1 holds the row label, and columns VariableCount..ObservationCount fill
					' slots 2 onward, so only six score columns fit.
					FormatArgs = New Object(7) {}
					FormatArgs(1) = MessageTable(65)
					ColumnTotal = 1
					For ColumnCursor = VariableCount To ObservationCount
						ColumnTotal = ColumnTotal + 1
						FormatArgs(ColumnTotal) = RowLabels(ColumnCursor)
					Next ColumnCursor
				
				
					AutoReportModule.AddColumnTitles("", StringTable.ReadString(946739) + CStr(ObservationCount - VariableCount + 1) + StringTable.ReadString(946752), Report)
					AutoReportModule.Invoke(FormatArgs(1), 0, FormatArgs(2), 0, FormatArgs(3), 0, FormatArgs(4), 0, FormatArgs(5), 0, FormatArgs(6), 0, FormatArgs(7), 0, Report)
					HeaderWritten = 1
				End If
			
				FormatArgs(1) = ColumnPointer
				ColumnTotal = 1
				For ColumnCursor = VariableCount To ObservationCount
					ColumnTotal = ColumnTotal + 1
					' Each printed value is a score column from TransformedScores, formatted per
					' record.
					FormatArgs(ColumnTotal) = ListSamples.FormatNumberValue(TransformedScores(ColumnPointer, ColumnCursor), StringTable.ReadString(917582))
				Next ColumnCursor
			
				' The record number is printed with precision 0, and every score uses
				' ValuePrecision.
				AutoReportModule.AppendValues(FormatArgs(1), 0, FormatArgs(2), ValuePrecision, FormatArgs(3), ValuePrecision, FormatArgs(4), ValuePrecision, FormatArgs(5), ValuePrecision, FormatArgs(6), ValuePrecision, FormatArgs(7), ValuePrecision, Report, "", 0)
			
			End If
		Next ColumnPointer
	
		WriteFooter(0)
	
		AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	
	End Sub
End Class
End Namespace
