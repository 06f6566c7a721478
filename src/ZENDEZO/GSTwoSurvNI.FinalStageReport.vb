' Builds the final-stage block of a two-sample group-sequential report. _looks(0) supplies
' design-wide settings such as the design code, hypothesis direction and margin NIM, while
' _looks(K) supplies the results for stage K. WriteStageReport2 writes output only when K is the
' last stage. It writes a title and either the header rows or a short notice. It then fills the
' shared _rowValues buffer once per data row and appends that row to _report. Footers follow for
' some designs, and a keep-together layout is applied last.
Option Strict Off
Option Explicit On

Imports RENLEVO
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurvNI
	
	''' <summary>
	''' Returns an empty string for stages up to StageNo. Otherwise it formats S through a boxed
	''' copy and writes the possibly changed value back into S. When S equals -1.7E+308, neither
	''' branch assigns, so the result is Nothing.
	''' </summary>
	Private Function FormatStageValue(ByRef K As Integer, ByRef StageNo As Integer, ByRef S As Double, ByRef OOC As String) As String
		If K <= StageNo Then
			FormatStageValue = ""
		ElseIf S <> -1.7E+308 Then 
			Dim T As Object = S
			FormatStageValue = ListSamples.FormatNumberValue(T, OOC)
			S = CType(T, Double)
		End If
	End Function
	Private Sub WriteStageReport2(ByVal K As Integer, ByRef i As Integer)
		
		' Only the final stage writes anything; for any other K, both the report and i are left
		' untouched.
		If K = _looks(0).NumStagesFinal Then
			' i counts the data rows appended: it restarts here and rises once per AppendValues
			' call, so it ends at 0, 1 or 2.
			i = 0
			Dim OnePT As Integer
			OnePT = 0
			If i = 0 Or OnePT = 0 Then
				OnePT = 1
				AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1125449) & K.ToString & StringTable.ReadString(37224), 0, _report)
				
				' A nonzero SuppressDetails replaces the header rows with two formatted lines and
				' also skips every data row below.
				If SuppressDetails = 0 Then
					Dim MTail As String 'Variable for pvalue LT or GT
					' The chosen tail label is appended to the p-value column heading on the next
					' header row.
					If _looks(K).PValueLowerOrUpper = 0 Then
						MTail = StringTable.ReadString(85551)
					Else
						MTail = StringTable.ReadString(85614)
					End If
					
					
					AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, VS.Symbol_p & "-Value", 0, _report)
					
					AutoReportModule.Invoke("", 0, StringTable.ReadString(830486), 0, StringTable.ReadString(1125574), 0, "", 0, "", 0, StringTable.ReadString(1125693) & MTail, 0, _report)
					AutoReportModule.Invoke("", 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1125706) & _trialLabel & StringTable.ReadString(1125737), 0, "", 0, StringTable.ReadString(1125768), 0, StringTable.ReadString(905604), 0, _report)
					' The two branches differ only in the second column label, which follows the
					' hypothesis direction.
					If _looks(0).AlternativeHypo = 1 Then
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1139540), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794), 0, _report)
					Else
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1139567), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794), 0, _report)
					End If
				Else
					AutoReportModule.AppendFormattedNumber("", 0, _report, 3)
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125809), 0, _report, 3)
				End If
			End If
			
			If SuppressDetails = 0 Then
				' Only indices 1 to 6 are used. c advances before every conditional assignment, so
				' a cell left empty still keeps the later values in their columns.
				_rowValues = New Object(10) {}
				Dim c As Integer
				c = 0
				' Designs 2, 3 and 5 to 9 add a suffix to the stage label.
				Select Case _looks(0).GSDesign
					Case 2, 3, 5, 6, 7, 8, 9
						
						c = c + 1
						_rowValues(c) = K.ToString & StringTable.ReadString(195739)
					Case Else
						c = c + 1
						_rowValues(c) = K.ToString
				End Select
				
				' Hypothesis 1 subtracts the margin and any other value adds it; for example, Diff
				' 0.3 and NIM 0.1 give 0.2 or 0.4.
				If _looks(0).AlternativeHypo = 1 Then
					c = c + 1
					With _looks(K)
						' Each value cell stays Nothing unless both samples have a positive N.
						If .M1.N > 0 And .M2.N > 0 Then _rowValues(c) = ListSamples.FormatNumberValue(.Diff - _looks(0).NIM, _numberFormat)
					End With
				Else
					c = c + 1
					With _looks(K)
						If .M1.N > 0 And .M2.N > 0 Then _rowValues(c) = ListSamples.FormatNumberValue(.Diff + _looks(0).NIM, _numberFormat)
					End With
				End If
				
				c = c + 1
				With _looks(K)
					If .M1.N > 0 And .M2.N > 0 Then _rowValues(c) = ListSamples.FormatNumberValue(.DeltaCI(1), _numberFormat)
				End With
				c = c + 1
				With _looks(K)
					If .M1.N > 0 And .M2.N > 0 Then _rowValues(c) = ListSamples.FormatNumberValue(.DeltaCI(2), _numberFormat)
				End With
				c = c + 1
				With _looks(K)
					If .M1.N > 0 And .M2.N > 0 Then _rowValues(c) = ListSamples.FormatNumberValue(_looks(K).Delta0, _numberFormat)
				End With
				c = c + 1
				With _looks(K)
					' A fraction such as 0.95 is scaled to 95 before formatting, and a percent
					' sign is then appended.
					If .M1.N > 0 And .M2.N > 0 Then _rowValues(c) = ListSamples.FormatNumberValue(.CILevelB * 100, _percentFormat) & "%"
				End With
				
				
				i += 1
				AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _report, "", 0)
				
				' Designs 2, 3, 5 and 6 add a second row built from the weighted results plus two
				' footers. Designs 7, 8 and 9 add one footer, and all other designs add nothing.
				Select Case _looks(0).GSDesign
					Case 2, 3, 5, 6
						
						' The fresh buffer stops first-row values from showing in the weighted row
						' when the N checks fail.
						_rowValues = New Object(10) {}
						c = 0
						
						With _looks(K)
							c = c + 1
							_rowValues(c) = K.ToString & " Weights"
							If _looks(0).AlternativeHypo = 1 Then
								c = c + 1
								With _looks(K)
									If .M1.N > 0 And .M2.N > 0 Then _rowValues(c) = ListSamples.FormatNumberValue(.Diff - _looks(0).NIM, _numberFormat)
								End With
							Else
								c = c + 1
								With _looks(K)
									If .M1.N > 0 And .M2.N > 0 Then _rowValues(c) = ListSamples.FormatNumberValue(.Diff + _looks(0).NIM, _numberFormat)
								End With
							End If
							c = c + 1
							With _looks(K)
								If .M1.N > 0 And .M2.N > 0 Then _rowValues(c) = ListSamples.FormatNumberValue(.DeltaCI2(1), _numberFormat)
							End With
							c = c + 1
							With _looks(K)
								If .M1.N > 0 And .M2.N > 0 Then _rowValues(c) = ListSamples.FormatNumberValue(.DeltaCI2(2), _numberFormat)
							End With
							c = c + 1
							With _looks(K)
								If .M1.N > 0 And .M2.N > 0 Then _rowValues(c) = ListSamples.FormatNumberValue(.Delta02, _numberFormat)
							End With
							c = c + 1
							With _looks(K)
								If .M1.N > 0 And .M2.N > 0 Then _rowValues(c) = ListSamples.FormatNumberValue(.CILevelB2 * 100, _percentFormat) & "%"
							End With
						End With
						
						i += 1
						AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _report, "", 0)
						AutoReportModule.AddFooterText(_looks(K).DeltaOneStar, 0, _report, 0)
						AutoReportModule.AddFooterText(_looks(K).DeltaTwoStar, 0, _report, 0)
						
					Case 7, 8, 9
						AutoReportModule.AddFooterText("Preferred Method for Computing P-vlaues", 0, _report, 0)
					Case Else
				End Select
				
			End If
			
			' The layout runs for the final stage even when details are suppressed, after all rows
			' and footers are in place.
			AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
			
		End If
		
		
	End Sub
End Class
End Namespace
