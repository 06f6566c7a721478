Option Strict Off
Option Explicit On
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurvSM

    ''' <summary>
    ''' With kk 2 and notused 3 the result is empty text. With kk 4 and x equal to -1.7E+308,
    ''' neither branch assigns, so the function returns its default Nothing.
    ''' </summary>
    Private Function FormatValue(ByRef kk As Integer, ByRef notused As Integer, ByRef x As Double, ByRef sigfigs As String) As String
        If kk <= notused Then
            FormatValue = ""
        ElseIf x <> -1.7E+308 Then
            FormatValue = ListSamples.FormatNumberValue(x, sigfigs)
        End If
    End Function

	Private Sub WriteStage(ByVal I As Integer, ByRef notused As Integer)

		' Only the stage that equals the final stage count in Looks(0) is written. A call for any
		' other stage returns without appending anything.
		If I <> Looks(0).NumStagesFinal Then
			Exit Sub
		End If
		' notused is ByRef, so the caller sees it reset here and then raised by one for each data
		' row appended below.
		notused = 0
		Dim Works As Integer = 0
		Dim LCL As String
		If (notused = 0 Or Works = 0) Then
			Works = 1
			
			' The title joins two table strings around the stage number.
			AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1125449) & I.ToString & StringTable.ReadString(37224), 0, _reportState)
			
			' ReportMode 0 writes the header rows and the numeric table. Any other mode writes
			' only a blank line and one text line, both with format code 3.
			If ReportMode = 0 Then
				' PValueLowerOrUpper 0 picks the first label string, and any other value picks the
				' second. The chosen label is appended to a header cell.
				If (Looks(I).PValueLowerOrUpper = 0) Then
					LCL = StringTable.ReadString(85551)
				Else
					LCL = StringTable.ReadString(85614)
				End If
				
				AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(954416), 0, _reportState)
				AutoReportModule.Invoke("", 0, StringTable.ReadString(830486), 0, StringTable.ReadString(1125574), 0, "", 0, "", 0, StringTable.ReadString(1125693) & LCL, 0, _reportState)
				AutoReportModule.Invoke("", 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1125706) & ScenarioLabel & StringTable.ReadString(1125737), 0, "", 0, StringTable.ReadString(1125768), 0,
					StringTable.ReadString(905604), 0, _reportState)
				
				' AlternativeHypo 1 gets its own second-column header, and every other value
				' shares the Case Else header.
				Select Case Looks(0).AlternativeHypo
					Case 1
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134201), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794), 0, _reportState)
					Case Else
						AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1134224), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794), 0, _reportState)
				End Select
			Else
                AutoReportModule.AppendFormattedNumber("", 0, _reportState, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125809), 0, _reportState, 3)
			End If
		End If
		
		' Now print that actual results
		If ReportMode = 0 Then
			' ReDim creates indices 0 to 10 and clears earlier contents. Only indices 1 to 6 are
			' filled and passed on.
			ReDim _rowValues(10)
            Dim arrIndx As Integer = 0
            Dim Y2 As GroupSequentialModule.LookType() = Looks
            ' Designs 2, 3, 5, 6, 7, 8 and 9 add a table-string suffix to the stage label, and the
            ' others show the bare stage number.
            Select Case Looks(0).GSDesign
                Case 2, 3, 5, 6, 7, 8, 9
                    arrIndx += 1
                    _rowValues(arrIndx) = I.ToString & StringTable.ReadString(195739)
                Case Else
                    arrIndx += 1
                    _rowValues(arrIndx) = I.ToString
            End Select

            ' The point estimate shifts Diff by NIM, adding it when AlternativeHypo is 1 and
            ' subtracting it otherwise. With Diff 0.5 and NIM 0.2 that gives 0.7 or 0.3.
            Select Case Looks(0).AlternativeHypo
                Case 1
                    arrIndx += 1
                    If Y2(I).M1.N > 0.0# Then
                        _rowValues(arrIndx) = ListSamples.FormatNumberValue(Y2(I).Diff + Looks(0).NIM, DecimalFormat)
                    End If
                Case Else
                    arrIndx += 1
                    If Y2(I).M1.N > 0.0# Then
                        _rowValues(arrIndx) = ListSamples.FormatNumberValue(Y2(I).Diff - Looks(0).NIM, DecimalFormat)
                    End If
            End Select
            arrIndx += 1
            ' Every value cell is guarded by M1.N > 0. A stage whose M1.N is not positive
            ' therefore yields a row with only its label, and the other cells stay Nothing.
            If Y2(I).M1.N > 0.0# Then
                _rowValues(arrIndx) = ListSamples.FormatNumberValue(Y2(I).DeltaCI(1), DecimalFormat)
            End If
            arrIndx += 1
            If Y2(I).M1.N > 0.0# Then
                _rowValues(arrIndx) = ListSamples.FormatNumberValue(Y2(I).DeltaCI(2), DecimalFormat)
            End If
            arrIndx += 1
            If Y2(I).M1.N > 0.0# Then
                _rowValues(arrIndx) = ListSamples.FormatNumberValue(Y2(I).Delta0, DecimalFormat)
            End If
            arrIndx += 1
            If Y2(I).M1.N > 0.0# Then
                ' CILevelB is scaled by 100, so 0.95 becomes 95, which is formatted with
                ' PercentFormat before the suffix string is appended.
                _rowValues(arrIndx) = ListSamples.FormatNumberValue(Y2(I).CILevelB * 100.0#, PercentFormat) & StringTable.ReadString(29421)
            End If
            notused = notused + 1
            Call _
                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0,
                             _rowValues(6), 0, _reportState, "", 0)

            ' Designs 2, 3, 5 and 6 add a second row built from the second field set (DeltaCI2,
            ' Delta02, CILevelB2) under a different label suffix, then two footer texts taken from
            ' the stage. Designs 7, 8 and 9 add one fixed footer instead, and other designs add
            ' nothing.
            Select Case Looks(0).GSDesign
                Case 2, 3, 5, 6
                    ReDim _rowValues(10)
                    arrIndx = 0
                    Dim Y As GroupSequentialModule.LookType() = Looks

                    arrIndx += 1
                    _rowValues(arrIndx) = I.ToString & StringTable.ReadString(976413)
                    Select Case Looks(0).AlternativeHypo
                        Case 1
                            arrIndx += 1
                            If Y(I).M1.N > 0.0# Then
                                _rowValues(arrIndx) = ListSamples.FormatNumberValue(Y(I).Diff + Looks(0).NIM, DecimalFormat)
                            End If
                        Case Else
                            arrIndx += 1
                            If Y(I).M1.N > 0.0# Then
                                _rowValues(arrIndx) = ListSamples.FormatNumberValue(Y(I).Diff - Looks(0).NIM, DecimalFormat)
                            End If
                    End Select
                    arrIndx += 1
                    If Y(I).M1.N > 0.0# Then
                        _rowValues(arrIndx) = ListSamples.FormatNumberValue(Y(I).DeltaCI2(1), DecimalFormat)
                    End If
                    arrIndx += 1
                    If Y(I).M1.N > 0.0# Then
                        _rowValues(arrIndx) = ListSamples.FormatNumberValue(Y(I).DeltaCI2(2), DecimalFormat)
                    End If
                    arrIndx += 1
                    If Y(I).M1.N > 0.0# Then
                        _rowValues(arrIndx) = ListSamples.FormatNumberValue(Y(I).Delta02, DecimalFormat)
                    End If
                    arrIndx += 1
                    If Y(I).M1.N > 0.0# Then
                        _rowValues(arrIndx) = ListSamples.FormatNumberValue(Y(I).CILevelB2 * 100.0#, PercentFormat) & StringTable.ReadString(29421)
                    End If
                    notused = notused + 1
                    Call _
                        AutoReportModule.AppendValues(
                            _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6),
                            0, _reportState, "", 0)

                    AutoReportModule.AddFooterText(Looks(I).DeltaOneStar, 0, _reportState, 0)
                    AutoReportModule.AddFooterText(Looks(I).DeltaTwoStar, 0, _reportState, 0)
                Case 7, 8, 9
                    AutoReportModule.AddFooterText(StringTable.ReadString(1126127), 0, _reportState, 0)
            End Select

        End If
        ' The layout is applied after all rows and footers so that it covers the whole block, and
        ' it runs in both report modes.
        AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double,
            1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub
End Class
End Namespace
