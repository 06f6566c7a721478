' Writes two report sections into the shared Report: a summary table of run settings and results,
' and a per-variable table. Each method follows the same order: set the title, add a column-header
' row, emit the data rows, then apply a keep-together layout with fixed spacing. Values come from
' _context, _subModel, _formatCodes and the member arrays Targets, MaxValues and MinValues.
' WriteVariableReport keeps its row state in class members (CurrentVar, SelectedVar, _rowValues2)
' rather than locals.
Namespace Reporting
Partial Friend NotInheritable Class LikelihoodCalculator2

	''' <summary>
	''' Holds the row being built in WriteVariableReport. It is reallocated on each loop pass, and
	''' index 0 is never filled.
	''' </summary>
	Private _rowValues2 As Object()

	Private Sub WriteMainReport()
		AutoReportModule.SetReportTitleOnly(StringTable.ReadString(635239), 0, Report)
		AutoReportModule.Invoke(StringTable.ReadString(449243), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(145154), 0, StringTable.ReadString(294819), 0,
										  Report)
		Dim Var1m, Var2m As String
		Dim RowR As Integer
		Dim Infom As String
		Dim i, c As Integer


		' This is a 1-based grid. Columns 1 and 2 hold the left label/value pairs, and columns 3
		' and 4 hold the right pairs. Rows 13 and 14 are never filled.
		Dim TempR(14, 4) As String
		c = 0 : RowR = 0

		c = c + 1
		TempR(c, 1) = StringTable.ReadString(583102)
		TempR(c, 2) = _context.Footer
		If _context.Reps > 0 Then
			Var1m = ProcDataHelpers.GetVarDisplayName(PrimaryFactors(1), FactorIndex, 0)
		Else
			Var1m = StringTable.ReadString(167297)
		End If
		c = c + 1
		TempR(c, 1) = StringTable.ReadString(618397)
		TempR(c, 2) = Var1m
		If _context.Controls > 0 Then
			Var2m = ProcDataHelpers.GetVarDisplayName(SecondaryFactors(1), FactorIndex, 0)
		Else
			Var2m = StringTable.ReadString(167297)
		End If
		c = c + 1
		TempR(c, 1) = StringTable.ReadString(950651)
		TempR(c, 2) = Var2m
		c = c + 1
		TempR(c, 1) = StringTable.ReadString(979025)
		TempR(c, 2) = _context.Events + _context.Strata
		c = c + 1
		TempR(c, 1) = StringTable.ReadString(989622)
		TempR(c, 2) = _subModel.NumActiveXs - _context.Model.Intercept

		' The ratio is formed only when Cv exceeds Sd; otherwise -1.7E+308 is stored. For example,
		' Power=0.8, Sd=0.2 and Cv=1.0 give 0.6/0.8 = 0.75.
		If _context.Cv - _context.Sd > 0 Then
			Ratio = (_context.Power - _context.Sd) / (_context.Cv - _context.Sd)
		Else
			Ratio = -1.7E+308
		End If
		c = c + 1
		TempR(c, 1) = StringTable.ReadString(1291142)
		TempR(c, 2) = ListSamples.FormatNumberValue(Ratio, _formatCodes(13))
		c = c + 1
		TempR(c, 1) = StringTable.ReadString(1291161)
		TempR(c, 2) = ListSamples.FormatNumberValue(_context.Power, _formatCodes(6))

		c = c + 1
		TempR(c, 1) = StringTable.ReadString(989716)
		TempR(c, 2) = _subModel.Iterations & StringTable.ReadString(278327) & _context.Dispersion

		c = c + 1
		TempR(c, 1) = StringTable.ReadString(1291194)
		TempR(c, 2) = _context.Shift

		c = c + 1
		TempR(c, 1) = StringTable.ReadString(1291227)
		' CSng narrows Significance to single precision before it is stored as text.
		TempR(c, 2) = CSng(_context.Significance)

		If _context.Width = 0 Then
			Infom = StringTable.ReadString(1291266)
		Else
			Infom = StringTable.ReadString(1291355)
		End If

		c = c + 1
		TempR(c, 1) = StringTable.ReadString(1291436)
		TempR(c, 2) = StringTable.ReadString(984754) & ListSamples.FormatNumberValue(_context.Eta, _formatCodes(6)) & StringTable.ReadString(49839) & Infom & StringTable.ReadString(37224)

		c = c + 1
		TempR(c, 1) = StringTable.ReadString(989883)
		TempR(c, 2) = StringTable.ReadString(979436) & ExtraNote
		' RowR counts the twelve left-hand rows. Only those rows are printed, which is enough
		' because the right side fills at most three.
		RowR = c

		' Restarts the row counter so the right-hand pairs fill rows 1 through 3 next to the left
		' entries. Cells left unset stay Nothing.
		c = 0
		c = c + 1
		TempR(c, 3) = StringTable.ReadString(923314)
		TempR(c, 4) = StartCount
		c = c + 1
		TempR(c, 3) = StringTable.ReadString(923510)
		TempR(c, 4) = _context.Arms
		' The third right-hand pair is added only when Controls is positive, so the right column
		' has two or three rows.
		If _context.Controls > 0 Then
			c = c + 1
			TempR(c, 3) = StringTable.ReadString(978941)
			TempR(c, 4) = _context.Skew
		End If

		For i = 1 To RowR
			AutoReportModule.WriteValues(TempR(i, 1), TempR(i, 2), TempR(i, 3), TempR(i, 4), Report, "", 0)
		Next

		AutoReportModule.ScaleColumnSpacing(2, 2.0!, Report)
		AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
	End Sub

	Private Sub WriteVariableReport()
		AutoReportModule.SetReportTitleOnly(StringTable.ReadString(108516), 0, Report)
		AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(83264), 0, StringTable.ReadString(83279), 0, Report)


		' The whole row loop is skipped when Skew is zero, since most rows divide by Skew. The
		' title, headers and layout are still applied.
		If _context.Skew <> 0 Then

		' Loops over Strata+3 candidate rows. Rows 1 to Strata use their own variable, and
		' Strata+1 uses Vars(Capacity). Strata+2 uses Vars(MinSubjects) only when Controls>0, and
		' Strata+3 uses Vars(Order) only when Reps>0. For example, with Strata=2, Controls=0 and
		' Reps=1, rows 1, 2, 3 and 5 are written.
		For CurrentVar = 1 To _context.Strata + 3

			_rowValues2 = New Object(4) {}
			' SelectedVar stays zero for any row whose condition fails, which suppresses output
			' for that row below.
			SelectedVar = 0
			If CurrentVar <= _context.Strata Then
				' Add pertinent information to the variable array.
				_rowValues2(1) = ProcDataHelpers.GetVarDisplayName(_context.Model.Vars(CurrentVar), FactorIndex, 0)
				_rowValues2(2) = ListSamples.FormatNumberValue(Targets(CurrentVar) / _context.Skew, _formatCodes(12))
				SelectedVar = CurrentVar
			ElseIf CurrentVar = _context.Strata + 1 Then
				' Add pertinent information to the variable array.
				_rowValues2(1) = ProcDataHelpers.GetVarDisplayName(_context.Model.Vars(_context.Capacity), FactorIndex, 0)
				_rowValues2(2) = ListSamples.FormatNumberValue(Targets(CurrentVar) / _context.Skew, _formatCodes(12))
				SelectedVar = CurrentVar
			ElseIf CurrentVar = _context.Strata + 2 Then
				If _context.Controls > 0 Then
					' Add pertinent information to the variable array.
					_rowValues2(1) = ProcDataHelpers.GetVarDisplayName(_context.Model.Vars(_context.MinSubjects), FactorIndex, 0)
					' This row is scaled by Arms, whereas the others are scaled by Skew.
					_rowValues2(2) = ListSamples.FormatNumberValue(Targets(CurrentVar) / _context.Arms, _formatCodes(12))

					SelectedVar = CurrentVar
				End If
			Else
				If _context.Reps > 0 Then
					' Add pertinent information to the variable array.
					_rowValues2(1) = ProcDataHelpers.GetVarDisplayName(_context.Model.Vars(_context.Order), FactorIndex, 0)
					_rowValues2(2) = ListSamples.FormatNumberValue(Targets(CurrentVar) / _context.Skew, _formatCodes(12))
					SelectedVar = CurrentVar
				End If
			End If

			' In every branch that writes a row, SelectedVar equals CurrentVar, so the Max and Min
			' lookups use the same index.
			If SelectedVar > 0 Then
				' Finish filling the variable array.
				_rowValues2(3) = ListSamples.FormatNumberValue(MaxValues(SelectedVar), _formatCodes(12))
				_rowValues2(4) = ListSamples.FormatNumberValue(MinValues(CurrentVar), _formatCodes(12))
				AutoReportModule.AppendValues(_rowValues2(1), 0, _rowValues2(2), Padding, _rowValues2(3), Padding, _rowValues2(4), Padding, Report, "", 0)
			End If
		Next CurrentVar
		End If
		' This call is centered, whereas the summary table is left-aligned. Otherwise it uses the
		' same spacing arguments.
		AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
	End Sub

End Class
End Namespace
