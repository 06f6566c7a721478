' Writes one report section for look Pow: a title, information and power summary lines, a
' three-column header, then one row per enabled delta showing its label, delta and conditional
' power, and finally a footer and keep-together layout. NoPrint is reset on entry and returns how
' many deltas were counted. It reads state from _looks and writes into the class's shared _report
' and _outputRow.
Option Strict Off
Option Explicit On

Imports Reporting
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansNI
	
	Private Sub WriteRowSummary(ByVal Pow As Integer, ByRef NoPrint As Integer)
		Dim PrintOn As Integer
		Dim FirstDel As Object
		Dim ColNum As Integer
		Dim J As Integer
		Dim K As Integer
		Dim Header() As String
		Dim A1Col() As String
		
		' Exits before NoPrint is reset, so an out-of-range Pow writes nothing and leaves the
		' caller's NoPrint value unchanged.
		If Pow >= _groupCount Then Exit Sub
		PrintOn = 0
		NoPrint = 0
		
		_looks(Pow).BE.LoSpentCum(0) = 0
		FirstDel = SpecialFunctions.CountCombinations(Pow, _groupCount - 1)
		ColNum = 0
		For J = 1 To _looks(0).NumDels
			' J = 1 is the design delta and J = 2 the data delta, each skipped when its flag is
			' zero; J of 3 or more are custom deltas.
			If J = 1 And _looks(0).DelDesignFlag = 0 Then
			ElseIf J = 2 And _looks(0).DelDataFlag = 0 Then
			Else
				' The title and header block are written while no row has been counted yet, so
				' they come before the first row.
				If NoPrint = 0 Or PrintOn = 0 Then
					PrintOn = 1
					Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1123558) & Pow.ToString, 0, _report)
					Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(Pow).InfoMaxVal(Pow), _maxFormat), 0, _report, 3)
					Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123657), 0, ListSamples.FormatNumberValue(_looks(Pow).InfoVal(Pow), _maxFormat), 0, _report, 3)
					' The ratio line is written only when the maximum is positive, which avoids
					' dividing by zero.
					If _looks(Pow).InfoMaxVal(Pow) > 0 Then Call _
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123704), 0, _
						ListSamples.FormatNumberValue(_looks(Pow).InfoVal(Pow) / _looks(Pow).InfoMaxVal(Pow), _propsFormat), 0, _report, 3)
					Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123773), 0, ListSamples.FormatNumberValue(_looks(Pow).PPwr, _formatResult), 0, _report, 3)
					
					ReDim Header(2)
					ReDim A1Col(2)
					
					Header(0) = StringTable.ReadString(1123808)
					Header(1) = StringTable.ReadString(943570)
					Header(2) = StringTable.ReadString(1123821)
					
					A1Col(0) = StringTable.ReadString(397575)
					A1Col(1) = StringTable.ReadString(294819)
					A1Col(2) = StringTable.ReadString(1123844)
					
					Call AutoReportModule.Invoke(Header(0), 0, Header(1), 0, Header(2), 0, _report)
					Call AutoReportModule.Invoke(A1Col(0), 0, A1Col(1), 0, A1Col(2), 0, _report)
				End If
				' Re-dimensioning clears the row for each delta; only slots 1 to 3 are filled, and
				' slot 0 is unused.
				ReDim _outputRow(10)
				
				K = 0
				If Pow > 0 Then
					Select Case J
						Case 1
							If _looks(0).DelDesignFlag <> 0 Then
								K = K + 1
								_outputRow(K) = StringTable.ReadString(602227)
								K = K + 1
								_outputRow(K) = ListSamples.FormatNumberValue(_looks(Pow).Del(J).Delta, _formatResult)
								K = K + 1
								_outputRow(K) = ListSamples.FormatNumberValue(_looks(Pow).CPwr(J), _formatResult)
							End If
						Case 2
							If _looks(0).DelDataFlag <> 0 Then
								K = K + 1
								_outputRow(K) = StringTable.ReadString(201744)
								K = K + 1
								_outputRow(K) = ListSamples.FormatNumberValue(_looks(Pow).Del(J).Delta, _formatResult)
								K = K + 1
								_outputRow(K) = ListSamples.FormatNumberValue(_looks(Pow).CPwr(J), _formatResult)
							End If
						Case Else
							If _looks(0).DelCustomFlag <> 0 Then
								K = K + 1
								' Custom labels are numbered from 1, so J = 3 gives the suffix 1.
								_outputRow(K) = StringTable.ReadString(1123867) & (J - 2).ToString
								K = K + 1
								_outputRow(K) = ListSamples.FormatNumberValue(_looks(Pow).Del(J).Delta, _formatResult)
								K = K + 1
								_outputRow(K) = ListSamples.FormatNumberValue(_looks(Pow).CPwr(J), _formatResult)
							End If
					End Select
					' K stays 0 when a custom delta's flag is off, so no row is written and it is
					' not counted.
					If K > 0 Then
						NoPrint = NoPrint + 1
						Call AutoReportModule.AppendValues(_outputRow(1), 0, _outputRow(2), 0, _outputRow(3), 0, _report, "", 0)
					End If
				Else
					' For Pow = 0, each enabled delta is counted but no row is written.
					NoPrint = NoPrint + 1
				End If
			End If
		Next J
		' The footer and layout are applied even when no rows were written.
		Call AutoReportModule.AddFooterText(StringTable.ReadString(1127263), 0, _report, 0)
		Call AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub
	
End Class
End Namespace
