' Builds a mediation summary table from three fitted regression models and writes it into a
' report, with the title also added to a panel's notes box. WriteMetaSummary writes the title, the
' model description from WriteModelDescription and three stacked header lines once. It then emits
' one row per estimate: the first coefficient of the total model, the first coefficient of the
' full model, and the product of the mediator model's first coefficient with the full model's
' second. When the full model's bootstrap is active, a bootstrap row follows that product row, and
' a keep-together layout call closes the block.
Namespace Reporting
	Partial Friend NotInheritable Class RegressionReport8

		''' <summary>
		''' All parameters are ByRef, so the assignment to fullModel.df below is visible to the
		''' caller afterwards.
		''' </summary>
		Private Sub WriteMetaSummary(ByRef fullModel As PlotStructures.MRType, _
									 ByRef totalModel As PlotStructures.MRType, _
									 ByRef mediatorModel As PlotStructures.MRType, _
									 ByRef panelObjects() As Reporting2.PanelObjType, _
									 ByRef rulers() As Reporting2.RulerType, _
									 ByRef sectionCount As Integer, _
									 ByRef sections() As Reporting2.SectionListType, _
									 ByRef panel As ZENDEZO.PanelFrm, _
									 ByRef report As Reporting2.HeType)

			Dim rowCount As Integer
			Dim note As String
			Dim title As String = StringTable.ReadString(1213190)
			Dim currentRowKind As Integer
			Dim rowKind As Integer
			Dim cells() As Object
			Dim headerRow As Integer
			Dim titles1() As String
			Dim titles2() As String
			Dim titles3() As String
			Dim titles4() As String
			Dim titles5() As String
			Dim titles6() As String
			Dim titles7() As String
			Dim pathA As Double
			Dim indirect As Double
			Dim pathB As Double
			Dim pValue As Double
			Dim pathASe As Double
			Dim indirectSe As Double
			Dim pathBSe As Double
			Dim zValue As Double
			Dim zCritical As Double
			Dim bootCells() As Object

			StyleMapper.AppendLine(panel.RichTextBox_Notes, title)

			'NEW TABLE - Beta Coefficients
			rowCount = 0
			' The full model's df takes the value of DFe before any row is formatted, so the rest
			' of this method sees the updated value.
			fullModel.df = fullModel.DFe

			AutoReportModule.WriteSectionList(145, 13, sectionCount, sections)

			note = ""

			' Each pass writes exactly one estimate row, selected by rowKind. The rowCount test
			' below is true only on the first pass, so the headers are written once, ahead of row
			' 1.
			For rowKind = 1 To 3
				currentRowKind = rowKind

				If (rowCount = 0) Then

					AutoReportModule.SetReportTitleOnly(title, 0, report)

					WriteModelDescription(fullModel, 1, 1, rulers(4), report)

					' Each titles array holds one column's header text, indexed by header line.
					' Only indices 2, 1 and 0 are read below.
					titles1 = New String(3) {StringTable.ReadString(825506), StringTable.ReadString(868279), "", ""}
					titles2 = New String(3) {StringTable.ReadString(924458), StringTable.ReadString(847827), StringTable.ReadString(204492), ""}
					titles3 = New String(3) {StringTable.ReadString(924467), StringTable.ReadString(294830), StringTable.ReadString(130270), ""}
					titles4 = New String(3) {StringTable.ReadString(924478), StringTable.ReadString(924443), StringTable.ReadString(294134), ""}
					titles5 = New String(3) {StringTable.ReadString(825938), StringTable.ReadString(825929), "", ""}
					titles6 = New String(3) {StringTable.ReadString(924667), fullModel.ConfLevelStr + StringTable.ReadString(938636), StringTable.ReadString(85551), ""}
					titles7 = New String(3) {StringTable.ReadString(924667), fullModel.ConfLevelStr + StringTable.ReadString(938636), StringTable.ReadString(85614), ""}

					' Header lines are emitted from index 2 down to 0, so the index-2 text of
					' every column is on the top line and index 0 is nearest the data.
					headerRow = 2
					AutoReportModule.Invoke(titles1(headerRow), 0, titles2(headerRow), 0, titles3(headerRow), 0, titles4(headerRow), 0, titles5(headerRow), 0, titles6(headerRow), 0, titles7(headerRow), 0, report)
					headerRow = 1
					AutoReportModule.Invoke(titles1(headerRow), 0, titles2(headerRow), 0, titles3(headerRow), 0, titles4(headerRow), 0, titles5(headerRow), 0, titles6(headerRow), 0, titles7(headerRow), 0, report)
					headerRow = 0
					AutoReportModule.Invoke(titles1(headerRow), 0, titles2(headerRow), 0, titles3(headerRow), 0, titles4(headerRow), 0, titles5(headerRow), 0, titles6(headerRow), 0, titles7(headerRow), 0, report)
				End If

				rowCount = rowCount + 1

				' The array is re-created on every pass, so the interval cells (6 and 7) stay
				' Nothing and print empty whenever their SE guard fails.
				ReDim cells(8)

				Select Case rowKind
					Case 1

						cells(1) = StringTable.ReadString(525888)
						cells(2) = ListSamples.FormatNumberValue(totalModel.Mat.Beta(1), totalModel.Fmt(1))
						cells(3) = ListSamples.FormatNumberValue(totalModel.Mat.SeBeta(1), totalModel.Fmt(10))
						cells(4) = ListSamples.FormatNumberValue(totalModel.Mat.TvBeta(1), totalModel.Fmt(12))
						cells(5) = ListSamples.FormatNumberValue(totalModel.Mat.TpBeta(1), totalModel.Fmt(8))
						' The interval is Beta ± TTValue·SE, for example 0.5 ± 2.0·0.1 = 0.3 to
						' 0.7. A zero or negative SE leaves both bounds blank.
						If (totalModel.Mat.SeBeta(1) > 0) Then
							cells(6) = ListSamples.FormatNumberValue(totalModel.Mat.Beta(1) - totalModel.TTValue * totalModel.Mat.SeBeta(1), totalModel.Fmt(1))
							cells(7) = ListSamples.FormatNumberValue(totalModel.Mat.Beta(1) + totalModel.TTValue * totalModel.Mat.SeBeta(1), totalModel.Fmt(1))
						End If

						AutoReportModule.AppendValues(cells(1), fullModel.Dbl, cells(2), fullModel.Dbl, cells(3), fullModel.Dbl, cells(4), fullModel.Dbl, cells(5), fullModel.Dbl, cells(6), fullModel.Dbl, cells(7), fullModel.Dbl, report, "", 0)

					Case 2
						cells(1) = StringTable.ReadString(1213261)
						cells(2) = ListSamples.FormatNumberValue(fullModel.Mat.Beta(1), fullModel.Fmt(1))
						cells(3) = ListSamples.FormatNumberValue(fullModel.Mat.SeBeta(1), fullModel.Fmt(10))
						cells(4) = ListSamples.FormatNumberValue(fullModel.Mat.TvBeta(1), fullModel.Fmt(12))
						cells(5) = ListSamples.FormatNumberValue(fullModel.Mat.TpBeta(1), fullModel.Fmt(8))
						If (fullModel.Mat.SeBeta(1) > 0) Then
							cells(6) = ListSamples.FormatNumberValue(fullModel.Mat.Beta(1) - fullModel.TTValue * fullModel.Mat.SeBeta(1), fullModel.Fmt(1))
							cells(7) = ListSamples.FormatNumberValue(fullModel.Mat.Beta(1) + fullModel.TTValue * fullModel.Mat.SeBeta(1), fullModel.Fmt(1))
						End If
						AutoReportModule.AppendValues(cells(1), fullModel.Dbl, cells(2), fullModel.Dbl, cells(3), fullModel.Dbl, cells(4), fullModel.Dbl, cells(5), fullModel.Dbl, cells(6), fullModel.Dbl, cells(7), fullModel.Dbl, report, "", 0)

					Case 3

						' A separate row of text is written before the product row, so row 3
						' appears under its own line.
						AutoReportModule.WriteRow3(StringTable.ReadString(1213290), 0, report, False, False, "", StringTable.ReadString(50523), 0)

						cells(1) = StringTable.ReadString(1213331)
						pathA = mediatorModel.Mat.Beta(1)
						pathB = fullModel.Mat.Beta(2)
						pathASe = mediatorModel.Mat.SeBeta(1)
						pathBSe = fullModel.Mat.SeBeta(2)

						' -1.7E+308 is the marker the guards below compare against. Any statistic
						' that cannot be computed keeps this value and is formatted as such.
						indirect = -1.7E+308
						indirectSe = -1.7E+308
						zValue = -1.7E+308
						pValue = -1.7E+308

						If (pathA <> -1.7E+308) And (pathB <> -1.7E+308) Then
							indirect = pathA * pathB
							If (pathASe >= 0) And (pathBSe >= 0) Then
								' The squared SE of a·b is (a·sb)² + (b·sa)². With a = 0.5, sa =
								' 0.1, b = 0.4, sb = 0.1 this gives 0.0025 + 0.0016 = 0.0041.
								indirectSe = (pathA * pathBSe) ^ 2 + (pathB * pathASe) ^ 2
								' When Sind is 1, the extra term (sa·sb)² is added. In the example
								' it adds 0.0001, giving 0.0042 and an SE of about 0.0648 instead
								' of 0.0640.
								If (fullModel.Sind = 1) Then
									indirectSe = indirectSe + (pathASe * pathBSe) ^ 2
								End If
								indirectSe = System.Math.Sqrt(System.Math.Abs(indirectSe))
								If (indirectSe > 0) Then
									' The test is two-sided normal. In the example, z = 0.2 /
									' 0.0640 ≈ 3.125, and p = 2·(1 − Φ(3.125)) ≈ 0.0018.
									zValue = indirect / indirectSe
									pValue = 2 * (1 - DistributionFunctions.NormalCdf(System.Math.Abs(zValue)))
									' The critical value comes from the lower-tail quantile at (1
									' − ConfLevel)/2, made positive with Abs. For ConfLevel 0.95
									' this is the quantile at 0.025, about 1.96, so the interval
									' is 0.2 ± 0.125, roughly 0.075 to 0.325.
									zCritical = System.Math.Abs(DistributionFunctions.NormalQuantile((1 - fullModel.ConfLevel) / 2))
									cells(6) = ListSamples.FormatNumberValue(indirect - zCritical * indirectSe, fullModel.Fmt(1))
									cells(7) = ListSamples.FormatNumberValue(indirect + zCritical * indirectSe, fullModel.Fmt(1))
								End If
							End If
						End If

						cells(2) = ListSamples.FormatNumberValue(indirect, totalModel.Fmt(1))
						cells(3) = ListSamples.FormatNumberValue(indirectSe, fullModel.Fmt(10))
						cells(4) = ListSamples.FormatNumberValue(zValue, fullModel.Fmt(12))
						cells(5) = ListSamples.FormatNumberValue(pValue, fullModel.Fmt(8))
						AutoReportModule.AppendValues(cells(1), fullModel.Dbl, cells(2), fullModel.Dbl, cells(3), fullModel.Dbl, cells(4), fullModel.Dbl, cells(5), fullModel.Dbl, cells(6), fullModel.Dbl, cells(7), fullModel.Dbl, report, "", 0)

						' The bootstrap row is written only when bootstrapping is active on the
						' full model. It takes its estimate, SE and percentile bounds from
						' BT.MRB.R2 rather than from the product formula.
						If (fullModel.BT.Active <> 0) Then

							ReDim bootCells(10)
							bootCells(1) = StringTable.ReadString(1213364)

							' This reuses the SE guard from the product row. If the guard fails,
							' indirect, indirectSe, zValue and pValue keep the values left by the
							' product row.
							If (pathASe >= 0) And (pathBSe >= 0) Then
								indirect = fullModel.BT.MRB.R2.Value
								indirectSe = fullModel.BT.MRB.R2.S

								zValue = -1.7E+308
								pValue = -1.7E+308

								' The bounds come from the stored LCL(1) and UCL(1), not from
								' z·SE. They are filled only when the bootstrap SE is positive,
								' and z and p then use the same normal formula as the product row.
								If (indirectSe > 0) Then
									zValue = indirect / indirectSe
									pValue = 2 * (1 - DistributionFunctions.NormalCdf(System.Math.Abs(zValue)))
									bootCells(6) = ListSamples.FormatNumberValue(fullModel.BT.MRB.R2.LCL(1), fullModel.Fmt(1))
									bootCells(7) = ListSamples.FormatNumberValue(fullModel.BT.MRB.R2.UCL(1), fullModel.Fmt(1))
								End If
							End If

							bootCells(2) = ListSamples.FormatNumberValue(indirect, totalModel.Fmt(1))
							bootCells(3) = ListSamples.FormatNumberValue(indirectSe, fullModel.Fmt(10))
							bootCells(4) = ListSamples.FormatNumberValue(zValue, fullModel.Fmt(12))
							bootCells(5) = ListSamples.FormatNumberValue(pValue, fullModel.Fmt(8))
							AutoReportModule.AppendValues(bootCells(1), fullModel.Dbl, bootCells(2), fullModel.Dbl, bootCells(3), fullModel.Dbl, bootCells(4), fullModel.Dbl, bootCells(5), fullModel.Dbl, bootCells(6), fullModel.Dbl, bootCells(7), fullModel.Dbl, report, "", 0)
						End If

				End Select
			Next rowKind

			AutoReportModule.ApplyKeepTogetherLayout(report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 1.0! / 4, 1.0! / 2, 1, 1.0! / 2, 1.0! / 2, 1.0! / 2, 1.0! / 2, 1.0! / 4, 1.0! / 4, 1.0! / 4, 1.0! / 2, 1.0! / 2)

		End Sub


		''' <summary>
		''' Writes label/value lines describing one model: the estimation type, the weighting, the
		''' test variant, the bootstrap settings, the variable labels and the covariate count.
		''' WriteMetaSummary calls it with both flags set to 1.
		''' </summary>
		Private Sub WriteModelDescription(ByRef model As PlotStructures.MRType, _
										  ByVal showBootstrap As Integer, _
										  ByVal showTestType As Integer, _
										  ByRef ruler As Reporting2.RulerType, _
										  ByRef report As Reporting2.HeType)

			' Only Rob.bx values 1, 2 and 3 write a description line. Values 1 and 2 also add a
			' weighting line chosen by WeightType, and any other value writes neither line.
			Select Case model.Rob.bx

				Case 3
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(371709), 0, StringTable.ReadString(1213389), 0, report, 3)

				Case 2
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(371709), 0, StringTable.ReadString(1213434), 0, report, 3)
					If (model.WeightType = 0) Then
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1213481), 0, StringTable.ReadString(1213494), 0, report, 3)
					Else
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1213481), 0, StringTable.ReadString(1213571), 0, report, 3)
					End If

				Case 1
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(371709), 0, StringTable.ReadString(1213636), 0, report, 3)
					If (model.WeightType = 0) Then
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1213481), 0, StringTable.ReadString(1213683), 0, report, 3)
					Else
						AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1213481), 0, StringTable.ReadString(1213571), 0, report, 3)
					End If
			End Select

			If (showTestType <> 0) Then
				' This line reports which SE variant the product row used, because the same Sind
				' test decides whether the extra (sa·sb)² term is added.
				If (model.Sind = 0) Then
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1213748), 0, StringTable.ReadString(1213775), 0, report, 3)
				Else
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1213748), 0, StringTable.ReadString(1213798), 0, report, 3)
				End If
			End If

			' Both conditions must be nonzero, so a caller can suppress this line even when
			' bootstrapping is active.
			If (model.BT.Active <> 0) And (showBootstrap <> 0) Then
				Dim intervalType As String
				' A CL_Type of 0 selects one interval-type text, and any other value selects the
				' other.
				If (model.BT.CL_Type = 0) Then
					intervalType = StringTable.ReadString(148695)
				Else
					intervalType = StringTable.ReadString(954008)
				End If
				' The replicate count, random seed and interval type are joined into one value
				' string between fixed text pieces.
				AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1213823), 0, StringTable.ReadString(1213844) & model.BT.Nb & StringTable.ReadString(1213885) & model.BT.RandomSeed & StringTable.ReadString(1213918) & intervalType, 0, report, 3)
			End If

			' The first label is taken from position YPos in VLab. The next two come from fixed
			' positions 1 and 2, matching the coefficient indices used for the two paths in
			' WriteMetaSummary.
			AutoReportModule.AppendFormattedNumber(StringTable.ReadString(37311), 0, model.Mdl.VLab(model.YPos), 0, report, 3)
			AutoReportModule.AppendFormattedNumber(StringTable.ReadString(37316), 0, model.Mdl.VLab(1), 0, report, 3)
			AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1213971), 0, model.Mdl.VLab(2), 0, report, 3)
			AutoReportModule.AppendFormattedNumber(StringTable.ReadString(696472), 0, model.NumCovars, 0, report, 3)

		End Sub

	End Class
End Namespace
