' Turns a sheet's failure and censoring times into grouped summaries, fits distribution parameters
' by regression on probability-plot positions, and derives interval bounds, moments and smoothed
' hazards from those fits. LoadWeibullData runs first: it filters and validates rows into pRow,
' assigns group numbers and fills the per-group counts and time ranges in pSheet.Groups. The
' fitting routines then work on the group at index pSheet.ColumnCount. EstimateThreshold tries
' thresholds through ComputeThresholdCorrelation, which refits through FitRegressionParms and so
' rewrites that group's wPP values on every call. The remaining routines read fitted parameters
' and covariances and return results through ByRef arguments, several of them writing -1.7E+308
' where no value is produced.
Namespace Reporting
Module WeibullCalculator
	''' <summary>
	''' Gives the Density value at pTime minus the MLE threshold, with limits from the delta method.
	''' Each partial derivative comes from a central difference on the parameter vector, the
	''' variance is the quadratic form of that gradient with Vc1, and the limits are pValue times
	''' exp(±pZ·SE/pValue). They therefore stay positive and multiplicative around pValue. Example:
	''' pValue 0.5, pZ 1.96, SE 0.05 gives h 0.196, an upper limit of about 0.608 and a lower limit
	''' of about 0.411.
	''' </summary>
	Sub ComputeConfidenceLimits(ByRef pTime As Double, ByRef pZ As Double, ByRef pSheet As AnalysisModels.WeibullState, ByRef pLower As Double, ByRef pValue As Double, ByRef pUpper As Double)
		
		'-------------------------------------------------------------------------
		' Declare Variables
		'-------------------------------------------------------------------------
		Dim h As Double
		Dim i As Integer
		Dim k As Integer
		Dim f1 As Double
		Dim f2 As Double
		Dim fdeltah As Double
		Dim theta As Double
		Dim deriv() As Double
		Dim tplus() As Double
		Dim parm() As Double
		Dim c1 As Double
		
		' Works on the group selected by ColumnCount, and MeanValue is taken as the relative step
		' size for the numerical derivatives.
		Dim istart As Integer = pSheet.ColumnCount
		fdeltah = pSheet.MeanValue
		With pSheet.Groups(istart)

			ReDim deriv(.wMLE.M)
			theta = pTime - .wMLE.Threshold.Value
			ReDim parm(.wMLE.M)
			ReDim tplus(.wMLE.M)
			parm(1) = .wMLE.Shape.Value
			parm(2) = .wMLE.Scale.Value
			' tplus starts as a copy of parm, and each derivative pass below restores its own
			' entry afterwards, so only one parameter is perturbed at a time.
			For i = 1 To .wMLE.M
				tplus(i) = parm(i)
			Next i
			pValue = WeibullFitter.Density(theta, pSheet.FirstRow, parm)

			' Get derivatives of relative survival probability
			For i = 1 To .wMLE.M
				' The step is relative to the parameter's size, with fdeltah added so a zero
				' parameter still moves. Example: fdeltah 1e-4 and parm 2 give h = 0.00020001.
				h = fdeltah * (Math.Abs(parm(i)) + fdeltah)
				tplus(i) = parm(i) + h
				' Recomputing h as the difference actually stored removes rounding error, so the
				' divisor matches the true distance between the two evaluation points.
				h = tplus(i) - parm(i)
				tplus(i) = parm(i) + h / 2
				f1 = WeibullFitter.Density(theta, pSheet.FirstRow, tplus) ' plus h/2
				tplus(i) = parm(i) - h / 2
				f2 = WeibullFitter.Density(theta, pSheet.FirstRow, tplus)       ' minus h/2
				If h <> 0 Then
					deriv(i) = (f1 - f2) / h
				End If
				tplus(i) = parm(i)
			Next i

			' Calculate Standard Error
			c1 = 0
			' Delta-method variance: the sum over all i,k of deriv(i)·deriv(k)·Vc1(i,k).
			For i = 1 To .wMLE.M
				For k = 1 To .wMLE.M
					c1 = c1 + deriv(i) * deriv(k) * .wMLE.Vc1(i, k)
				Next k
			Next i

			' Abs keeps Sqrt defined when rounding leaves the quadratic form slightly negative.
			c1 = Math.Sqrt(Math.Abs(c1))

			' Calculate CI
			If pValue <> 0 Then
				' h is the log-scale half-width. Exp is skipped once the exponent reaches 300,
				' which keeps it well inside the Double range, and the -1.7E+308 marker is written
				' instead.
				h = pZ * c1 / pValue
				If h < 300 Then
					pUpper = pValue * Math.Exp(h)
				Else
					pUpper = -1.7E+308
				End If
				If -h < 300 Then
					pLower = pValue * Math.Exp(-h)
				Else
					pLower = -1.7E+308
				End If
			Else
				pLower = -1.7E+308
				pUpper = -1.7E+308
			End If
		End With
	End Sub
	
	''' <summary>
	''' Places pText, pText2 and the two words of pParm into slots 1 to 4 of pWords according to
	''' layout i. Slots that a case does not assign keep whatever the caller left there. Cases 0, 1
	''' and 2 never touch slot 1, and any i outside 0 to 3 changes nothing.
	''' </summary>
	Sub FillTitleWords(ByRef i As Integer, ByRef pText As String, ByRef pText2 As String, ByRef pParm As ChartParameterTypes.DistTitleType, ByRef pWords() As String)
		
		Select Case i
			' 1 line of information
			Case 0
				' With pParm.N equal to 1, Word1 is dropped and slot 2 is blanked, so the
				' remaining words shift one slot right.
				If pParm.N = 1 Then
					' only 1 coef
					pWords(2) = ""
					pWords(3) = pText
					pWords(4) = pParm.Word2
				Else
					pWords(2) = pText
					pWords(3) = pParm.Word1
					pWords(4) = pParm.Word2
				End If
			Case 1
				If pParm.N = 1 Then
					pWords(2) = ""
					pWords(3) = pParm.Word2
					pWords(4) = pText
				Else
					pWords(2) = pParm.Word1
					pWords(3) = pParm.Word2
					pWords(4) = pText
				End If
			Case 2
				pWords(1) = pParm.Word1
				pWords(2) = pParm.Word2
				pWords(3) = pText
				pWords(4) = pText2
			Case 3
				' 1 line of information plus text
				If pParm.N = 1 Then
					' only 1 coef
					pWords(2) = pText
					pWords(3) = pText2
					pWords(4) = pParm.Word2
				Else
					pWords(1) = pText
					pWords(2) = pText2
					pWords(3) = pParm.Word1
					pWords(4) = pParm.Word2
				End If
		End Select
	End Sub
	
	''' <summary>
	''' Returns -ln(1 - F(z)), the cumulative hazard, at pTime and at z ∓ zdf·SE, where z is the
	''' standardized transformed time and F is chosen by pDist. Because each F increases with z,
	''' pLow ≤ pValue ≤ pUp. pMax keeps a running maximum across calls, so the caller has to seed
	''' it. Example: a normal F at z = 0 gives -ln(0.5), about 0.693.
	''' </summary>
	Sub ComputeIntervalBounds(ByRef pTime As Double, ByRef pTransform As Integer, ByRef pDist As Integer, ByRef pMethod As Integer, ByRef parm1 As Double, ByRef parm2 As Double, ByRef matx(,) As Double, ByRef zdf As Double, ByRef pLow As Double, ByRef pValue As Double, ByRef pUp As Double, ByRef pMax As Double)
		
		If pTime > 0 Then 'if time > 0
			Dim timeValue As Double         ' value that time is converted to
			Dim stan As Double        ' standardized variate for time
			Dim ste1 As Double
			
			' Transform code 1 uses the natural log, code 2 uses log10 and any other code leaves
			' the time as it is, so parm1 and parm2 must be on the same scale.
			Select Case pTransform
				Case 1
					timeValue = Math.Log(pTime)
				Case 2
					timeValue = SpecialFunctions.Log10(pTime)
				Case Else
					timeValue = pTime
			End Select
			
			' Calculate Probability
			If parm2 > 0 Then
				stan = (timeValue - parm1) / parm2
				' SE of z from the 2x2 covariance of location and scale: sqrt(V11 + z²V22 +
				' 2zV12), divided by parm2. Abs guards against a slightly negative sum caused by
				' rounding.
				ste1 = Math.Sqrt(Math.Abs(matx(1, 1) + stan * stan * matx(2, 2) + 2 * stan * matx(1, 2))) / parm2
				Select Case pDist
					Case 4, 5, 8
						pValue = -SpecialFunctions.SafeLog(1 - DistributionFunctions.GumbelCdf(stan))
						pLow = -SpecialFunctions.SafeLog(1 - DistributionFunctions.GumbelCdf(stan - zdf * ste1))
						pUp = -SpecialFunctions.SafeLog(1 - DistributionFunctions.GumbelCdf(stan + zdf * ste1))
					Case 1, 2, 3
						pValue = -SpecialFunctions.SafeLog(1 - DistributionFunctions.NormalCdf(stan))
						pLow = -SpecialFunctions.SafeLog(1 - DistributionFunctions.NormalCdf(stan - zdf * ste1))
						pUp = -SpecialFunctions.SafeLog(1 - DistributionFunctions.NormalCdf(stan + zdf * ste1))
					Case 6, 7
						pValue = -SpecialFunctions.SafeLog(1 - DistributionFunctions.LogisticCdf(stan))
						pLow = -SpecialFunctions.SafeLog(1 - DistributionFunctions.LogisticCdf(stan - zdf * ste1))
						pUp = -SpecialFunctions.SafeLog(1 - DistributionFunctions.LogisticCdf(stan + zdf * ste1))
				End Select
				If pValue > pMax Then pMax = pValue
			Else
				pValue = 0
				pUp = 0
				pLow = 0
			End If
		Else
			' A nonpositive time, or a nonpositive scale in the branch above, yields zeros and
			' leaves pMax untouched.
			pValue = 0
			pUp = 0
			pLow = 0
		End If
	End Sub
	
	'-----------------------------------------------------------------
	' Make up Warning Message Stating that Parameter is not estimated
	'-----------------------------------------------------------------
	Function BuildAnalysisMessage(ByRef pSheet As AnalysisModels.WeibullState) As String
		
		' Picks a message string by ValueCount, Rank8 and FirstRow, and in most cases appends the
		' threshold formatted with pSheet.Footnote. A negative threshold is shown through its
		' absolute value, so the sign is carried by which string is chosen.
		If pSheet.ValueCount = 0 Then
			Select Case pSheet.Rank8
				Case 0
					BuildAnalysisMessage = StringTable.ReadString(193483)
				Case 1
					If pSheet.FirstRow = 4 Then
						BuildAnalysisMessage = StringTable.ReadString(193483)
					Else
						BuildAnalysisMessage = StringTable.ReadString(1053578)
					End If
				Case Else
					BuildAnalysisMessage = StringTable.ReadString(1053595)
			End Select
		Else
			Select Case pSheet.Rank8
				Case 0
					If pSheet.Groups(pSheet.ColumnCount).wPP.Threshold.Value > 0 Then
						BuildAnalysisMessage = StringTable.ReadString(1053618) & ListSamples.FormatNumberValue(pSheet.Groups(pSheet.ColumnCount).wPP.Threshold.Value, pSheet.Footnote)
					Else
						BuildAnalysisMessage = StringTable.ReadString(1053629) & ListSamples.FormatNumberValue(Math.Abs(pSheet.Groups(pSheet.ColumnCount).wPP.Threshold.Value), pSheet.Footnote)
					End If
				Case 1
					If pSheet.FirstRow = 4 Then
						' In this branch the choice of string follows the sign of pSheet.StdDev
						' rather than the threshold's sign, although the threshold is still the
						' number appended.
						If pSheet.StdDev > 0 Then
							BuildAnalysisMessage = StringTable.ReadString(1053618) & ListSamples.FormatNumberValue(pSheet.Groups(pSheet.ColumnCount).wPP.Threshold.Value, pSheet.Footnote)
						Else
							BuildAnalysisMessage = StringTable.ReadString(1053629) & ListSamples.FormatNumberValue(Math.Abs(pSheet.Groups(pSheet.ColumnCount).wPP.Threshold.Value), pSheet.Footnote)
						End If
					Else
						If pSheet.Groups(pSheet.ColumnCount).wPP.Threshold.Value > 0 Then
							BuildAnalysisMessage = StringTable.ReadString(1053640) & ListSamples.FormatNumberValue(pSheet.Groups(pSheet.ColumnCount).wPP.Threshold.Value, pSheet.Footnote) & StringTable.ReadString(37224)
						Else
							BuildAnalysisMessage = StringTable.ReadString(1053657) & ListSamples.FormatNumberValue(Math.Abs(pSheet.Groups(pSheet.ColumnCount).wPP.Threshold.Value), pSheet.Footnote) & StringTable.ReadString(37224)
						End If
					End If
				Case Else
					If pSheet.Groups(pSheet.ColumnCount).wPP.Threshold.Value > 0 Then
						BuildAnalysisMessage = StringTable.ReadString(1053674)
					Else
						BuildAnalysisMessage = StringTable.ReadString(1053674)
					End If
			End Select
		End If
	End Function
	
	
	''' <summary>
	''' Reads every shown row, keeps those with a positive time and a valid count in pRow(1..icnt),
	''' and then builds one Groups entry per distinct grouping value. Each entry gets
	''' per-censor-type row counts, count sums and min/max times. Censor codes used throughout are 0
	''' right, 1 failure, 2 left and 3 interval. When fewer than 3 rows qualify, pMessage is set and
	''' the routine returns before Groups is rebuilt.
	''' </summary>
	Sub LoadWeibullData(ByRef pSheet As AnalysisModels.WeibullState, ByRef pGroupLabels() As String, ByRef pFactors() As Factors.FactorType, ByRef pValues() As Values.ValueType, ByRef pNames() As String, ByRef pGroupValues() As Object, ByRef pGroupParms As ChartParameterTypes.LinePlotParmsType, ByRef pRow() As AnalysisModels.WeibullRowType, ByRef pRowData() As Object, ByRef pMessage As String, ByRef pForm As ZENDEZO.PanelFrm)
		
		' This routine provides summary statistics for the failure, right, interval, and left censored times.
		'
		'      4 Types of censor rows are allowed
		'       0)  right
		'       1)  fail
		'       2)  left
		'       3)  interval
		
		pMessage = ""
		
		'-------------------------------------------------------------------------
		' Declare Variables
		'-------------------------------------------------------------------------
		Dim ifail As Integer
		Dim hold As Double
		Dim hold0 As Double
		Dim Count As Double
		Dim censorText As String
		Dim formatObj As Object
		Dim ipass As Integer
		Dim isame As Integer
		Dim yesNo As Boolean
		Dim j As Integer
		
		StyleMapper.AppendLine(pForm.RichTextBox_Notes, StringTable.ReadString(825778))
		
		' pRow is sized for every non-empty row first, then trimmed to icnt once the accepted rows
		' are known.
		Dim NumRows As Integer = ProcDataHelpers.GetNonEmptyRowCount()
		WeibullFitting.InitializeWeibullRows(NumRows, pRow)
		
		pGroupParms.NumGroups = 0
		
		' pGroupValues grows in blocks of 10 as new distinct group values appear.
		Dim ngmax As Integer = 10
		ReDim pGroupValues(ngmax)
		
		' Scale3 collects the largest time seen, including the second time of interval rows.
		pSheet.Scale3 = 0
		
		Dim icnt As Integer = 0
		
		'------------------------------------------------------------------------------------
		' Count Number of Rows with Data
		'------------------------------------------------------------------------------------
		Dim yes As Boolean
		Dim row As Integer
		
		Dim iend As Integer = NumRows
		' Every 50 rows a progress line is written and cancellation is polled.
		For row = 1 To iend
			If row Mod 50 = 0 Then
				StyleMapper.AppendLine(pForm.RichTextBox_Notes, StringTable.ReadString(946235) & row)
				ChartHelpers.PollForCancel()
			End If
			
			' Check for valid values in various columns
			yes = FilterEvaluator.CanShowRow(row, True)
			If yes = True Then
				ProcDataHelpers.LoadRowValuesOrBlank(row, pSheet.ShowTable, pValues, pRowData, ipass)
				ipass = 0
				
				If pValues(1).IsMissing = False Then
					' 1) Check that time value exists
					hold = pRowData(pValues(1).VarNo)
					' A zero time is replaced by pSheet.Alpha7. A time that is still not positive
					' marks the row as unusable through ipass.
					If hold = 0 Then hold = pSheet.Alpha7
					If hold <= 0 Then
						ipass = 1
					End If
				Else
					' if is missing value
					ipass = 1
				End If
				
				'  2) Get censor type
				If pSheet.Kind = 0 Then
					' A Kind of 0 means no censor column, so every row counts as a failure.
					ifail = 1
				Else
					' The censor text is compared with four labels held on pSheet. Blank or
					' unmatched text falls back to failure, so a mistyped label never drops a row.
					censorText = Trim(pRowData(pSheet.Kind))
					If censorText = "" Then
						ifail = 1
					ElseIf censorText = pSheet.XLabel Then
						ifail = 1
					ElseIf censorText = pSheet.YLabel Then
						ifail = 0
					ElseIf censorText = pSheet.TitleText Then
						ifail = 2
					ElseIf censorText = pSheet.SubTitle Then
						ifail = 3
					Else
						ifail = 1
					End If
				End If
				
				' Read Second Time (if ifail = 3, interval)
				If ifail = 3 Then
					' An interval row takes its second time from column Decimals. If that column
					' is absent the row becomes left-censored. Equal ends turn it into a failure.
					' Otherwise the ends are swapped as needed so that Time holds the larger end
					' and Time0 the smaller.
					If pSheet.Decimals > 0 Then
						If pRowData(pSheet.Decimals) <> -1.7E+308 Then
							hold0 = pRowData(pSheet.Decimals)
							If hold0 = 0 Then hold0 = pSheet.Alpha7
							If hold0 <= 0 Then ipass = 1
							If hold0 = hold Then
								ifail = 1
							Else
								If hold < hold0 Then
									'switch
									Dim holdt As Double = hold
									hold = hold0
									hold0 = holdt
								End If
							End If
						Else
							ipass = 1
						End If
					Else
						ifail = 2
					End If
				End If
				
				' Count
				If pSheet.Method = 0 Then
					' Without a count column each row weighs 1. A count below 1 excludes the row.
					Count = 1
				Else
					Count = pRowData(pSheet.Method)
					If Count < 1 Then
						ipass = 1
					End If
				End If
				
				'  3) Put Data in Crow
				If ipass = 0 Then
					' Only rows that passed every check are stored, so pRow stays dense from 1 to
					' icnt.
					icnt = icnt + 1
					With pRow(icnt)
						.Row = row
						.Censor = ifail
						.Count = Count
						.Time = hold
						.Time0 = hold0
					End With
					
					If pSheet.Scale3 < hold Then pSheet.Scale3 = hold
					If pSheet.Scale3 < hold0 Then pSheet.Scale3 = hold0
					
					'---------------------------------------------------------------------------
					' Determine Number of Groups
					'---------------------------------------------------------------------------
					If pSheet.Order > 0 Then
						' Distinct group values are found by a linear search with ValuesEqual on
						' the factor's data type. A value is appended only when no earlier one
						' matches.
						pRow(icnt).Group = pRowData(pValues(pSheet.Order).VarNo)
						
						isame = 0
						' Check if Equal Others
						Dim xs As Integer = pGroupParms.NumGroups
						For j = 1 To xs
							yesNo = DuplicateChecker.ValuesEqual(pFactors(pSheet.Order).Var.DataType, pRowData(pValues(pSheet.Order).VarNo), pGroupValues(j))
							
							If yesNo = True Then
								isame = -1
								Exit For
							End If
						Next j
						
						If isame = 0 Then
							pGroupParms.NumGroups = pGroupParms.NumGroups + 1
							If pGroupParms.NumGroups > ngmax Then
								ngmax = ngmax + 10
								ReDim Preserve pGroupValues(ngmax)
							End If
							pGroupValues(pGroupParms.NumGroups) = pRow(icnt).Group
						End If
					Else
						' Without a grouping factor every row falls into group 1.
						pRow(icnt).Group = 1
						pGroupParms.NumGroups = 1
						pGroupValues(1) = 1
					End If
				End If
			End If
		Next row
		
		' RowCount and obscount are set even when the check below exits early.
		pSheet.RowCount = icnt
		pGroupParms.obscount = icnt
		ChartHelpers.PollForCancel()
		
		'---------------------------------------------------------------------------
		' Check if enough data
		'---------------------------------------------------------------------------
		If icnt < 3 Then
			pMessage = StringTable.ReadString(1053713)
			Exit Sub
		End If
		
		' Preserve keeps the accepted rows and drops the unused tail.
		ReDim Preserve pRow(icnt)
		
		'---------------------------------------------------------------------------
		' Get Values of Grouping Variables and put them into GroupValue
		'---------------------------------------------------------------------------
		Dim zi As Integer
		Dim zj As Integer
		If pSheet.Order > 0 Then
			' Group values are sorted before labels are formatted, so label j and group number j
			' refer to the same value.
			CellClassifier.SortVariableValues(pFactors(pSheet.Order).Var.VarNo, pGroupParms.NumGroups, pGroupValues)
			ReDim pGroupLabels(pGroupParms.NumGroups)
			Dim iend0tx As Integer = pGroupParms.NumGroups
			For j = 1 To iend0tx
				pGroupLabels(j) = ProcDataHelpers.FormatValue(pGroupValues(j), pFactors(pSheet.Order), pSheet.Replicates, 0, "", formatObj)
			Next j
		Else
			ReDim pGroupLabels(1)
		End If
		
		'---------------------------------------------------------------------------
		' Sort rows
		'---------------------------------------------------------------------------
		WeibullFitter2.RankRows(icnt, pRow)
		
		'-------------------------------------------------------------------------
		' Load Rows of Data
		'-------------------------------------------------------------------------
		pSheet.LastRow = pGroupParms.NumGroups
		' Mode5 counts the rows assigned to groups in the loop below.
		pSheet.Mode5 = 0
		
		ChartHelpers.PollForCancel()
		
		ReDim pSheet.Groups(pSheet.LastRow)
		' Groups(0) serves as an initialized template that is cloned into each real group
		' 1..LastRow.
		WeibullFitting.InitializeWeibullParms(pSheet.Groups(0).wPP)
		WeibullFitting.InitializeWeibullParms(pSheet.Groups(0).wMLE)
		
		Dim iend0 As Integer = pSheet.LastRow
		For zi = 1 To iend0
			pSheet.Groups(zi) = pSheet.Groups(0).Clone
		Next zi
		
		Dim iend0t As Integer = pSheet.LastRow
		' Min/max trackers start at the opposite extremes, so the first value of each type
		' replaces them. Groups(0) itself is not reset this way.
		For zj = 1 To iend0t
			With pSheet.Groups(zj)
				' Failures
				.TMaxFCensor = -1.7E+308
				.TMinFCensor = 1.7E+308
				' Right
				.TMaxRCensor = -1.7E+308
				.TMinRCensor = 1.7E+308
				' Interval
				.TMaxICensor = -1.7E+308
				.TMinICensor = 1.7E+308
				' Left
				.TMaxLCensor = -1.7E+308
				.TMinLCensor = 1.7E+308
				.TMin = 1.7E+308
			End With
		Next zj
		
		' Increment Counters based upon censor type (codes from 0 to 3); GroupNum
		Dim iend1 As Integer = icnt
		For row = 1 To iend1
			With pRow(row)
				If pSheet.Order > 0 Then
					' Find group number for this data value
					Dim iend1j As Integer = pSheet.LastRow
					' Every group value stored earlier came from a row's own Group, so the search
					' finds a match within 1..LastRow.
					For zj = 1 To iend1j
						If DuplicateChecker.ValuesEqual(pFactors(pSheet.Order).Var.DataType, .Group, pGroupValues(zj)) = True Then Exit For
					Next zj
				Else
					zj = 1
				End If
				' save group number for row
				pRow(row).GroupNum = zj
				
				' Increment Counters
				ifail = .Censor
				Count = .Count
				hold = pRow(row).Time
				hold0 = pRow(row).Time0
				
				pSheet.Mode5 = pSheet.Mode5 + 1
				
				With pSheet.Groups(zj)
					' TMax and TMin cover all censor types. For interval rows they also cover
					' Time0.
					If .TMax < hold Then .TMax = hold
					If .TMin > hold Then .TMin = hold
					
					Select Case ifail
						Case 1
							.NumFailCensorRows = .NumFailCensorRows + 1
							.SumFailCensorCount = .SumFailCensorCount + Count
							' Kappa tracks the largest time among failure, left and interval rows.
							' Right-censored times never raise it.
							If pSheet.Kappa < hold Then pSheet.Kappa = hold
							If .TMaxFCensor < hold Then .TMaxFCensor = hold
							If .TMinFCensor > hold Then .TMinFCensor = hold
							
						Case 0
							.NumRightCensorRows = .NumRightCensorRows + 1
							.SumRightCensorCount = .SumRightCensorCount + Count
							If .TMaxRCensor < hold Then .TMaxRCensor = hold
							If .TMinRCensor > hold Then .TMinRCensor = hold
							
						Case 2
							.NumLeftCensorRows = .NumLeftCensorRows + 1
							.SumLeftCensorCount = .SumLeftCensorCount + Count
							If .TMaxLCensor < hold Then .TMaxLCensor = hold
							If .TMinLCensor > hold Then .TMinLCensor = hold
							If pSheet.Kappa < hold Then pSheet.Kappa = hold
							
						' Both ends of an interval widen the interval range and the overall range.
						Case 3
							.NumIntCensorRows = .NumIntCensorRows + 1
							.SumIntCensorCount = .SumIntCensorCount + Count
							
							' Interval Censor - time
							If .TMaxICensor < hold Then .TMaxICensor = hold
							If .TMinICensor > hold Then .TMinICensor = hold
							
							' Interval Censor - time0
							If .TMaxICensor < hold0 Then .TMaxICensor = hold0
							If .TMinICensor > hold0 Then .TMinICensor = hold0
							
							' Add to Totals
							If .TMax < hold0 Then .TMax = hold0
							If .TMin > hold0 Then .TMin = hold0
							
							If pSheet.Kappa < hold Then pSheet.Kappa = hold
					End Select
				End With
			End With
		Next row
		
		' reset unused minimums
		Dim iend1t As Integer = pSheet.LastRow
		' A minimum still at 1.7E+308 means the group had no rows of that type. It is set to
		' -1.7E+308, the same marker its maximum holds, and EstimateThreshold tests for that
		' marker.
		For zj = 1 To iend1t
			With pSheet.Groups(zj)
				If .TMinFCensor = 1.7E+308 Then .TMinFCensor = -1.7E+308
				If .TMinRCensor = 1.7E+308 Then .TMinRCensor = -1.7E+308
				If .TMinICensor = 1.7E+308 Then .TMinICensor = -1.7E+308
				If .TMinLCensor = 1.7E+308 Then .TMinLCensor = -1.7E+308
			End With
		Next zj
	End Sub
	
	''' <summary>
	''' Fits the ColumnCount group by least squares on probability-plot points. Each
	''' non-right-censored row gets Y from its time minus the threshold and X from the quantile of
	''' its adjusted rank. Right-censored rows only push later ranks upward. Count12 = 0 regresses Y
	''' on X, any other value regresses X on Y. Results go to wPP.Shape and wPP.Scale; for codes 1,
	''' 2, 3, 5, 6 and 7 Shape receives the intercept and Scale the slope.
	''' </summary>
	Sub FitRegressionParms(ByRef pSheet As AnalysisModels.WeibullState, ByRef pRow() As AnalysisModels.WeibullRowType)
		'-----------------------------------------------------------------------------------------------------------------------
		' This subroutine calculates estimates using probability method.
		'-----------------------------------------------------------------------------------------------------------------------
		'-------------------------------------------------------------------------
		' Calculate Constants
		'-------------------------------------------------------------------------
		Dim izg As Integer = pSheet.ColumnCount
		Dim iend As Integer = pSheet.Groups(izg).N
		
		Dim alpha, prevalpha, slope, xint, tempy, d, xbar, ybar, e, sx2, sxy, sy2, f, dummy As Double
		Dim xobs, yobs, start As Double
		Dim sxx, syy, sxysum, TieCount As Double
		Dim test As Integer
		
		' sumP is the total count of the group and plays the role of the sample size in the rank
		' formula.
		Dim sumP As Double = pSheet.Groups(izg).SumTotalCount
		prevalpha = 0
		TieCount = 0
		test = 0
		
		pSheet.Groups(izg).Nxy = 0
		xbar = 0
		ybar = 0
		e = 0
		f = 0
		
		sx2 = 0
		sxy = 0
		sy2 = 0
		
		Dim i As Integer
		For i = 1 To iend
			With pRow(i)
				If .Censor <> 0 Then
					pSheet.Groups(izg).Nxy = pSheet.Groups(izg).Nxy + 1
					' The time is used unlogged when Rank8 is 0 or FirstRow is 4. Otherwise Rank8
					' = 1 uses ln and any other value uses log10, and a nonpositive shifted time
					' gets Y = -99.
					If pSheet.Rank8 = 0 Or pSheet.FirstRow = 4 Then
						.Y = .Time - pSheet.Groups(izg).wPP.Threshold.Value
					Else
						start = .Time - pSheet.Groups(izg).wPP.Threshold.Value
						If start > 0 Then
							If pSheet.Rank8 = 1 Then
								.Y = Math.Log(start)
							Else
								.Y = SpecialFunctions.Log10(start)
							End If
						Else
							.Y = -99
						End If
					End If
					' A right-censored row tied with this failure is counted in TieCount now, and
					' test stops its count being added a second time when that row is reached.
					If i + 1 <= iend AndAlso .Time = pRow(i + 1).Time AndAlso pRow(i + 1).Censor = 0 Then
						' test for tied fail times
						TieCount = TieCount + pRow(i + 1).Count
						test = 1       ' tied times
					End If
					' Adjusted rank increment (sumP + 1 - previous rank)/(1 + sumP - items already
					' passed). Example: sumP 10 with no prior suspensions gives 11/11 = 1, while
					' one earlier right-censored item gives 11/10 = 1.1.
					d = (sumP + 1 - prevalpha) / (1 + sumP - TieCount)
					dummy = dummy + .Count

					prevalpha = prevalpha + d * .Count

					' The plotting position is turned into X by the quantile function of the
					' family in FirstRow.
					tempy = WeibullFitter2.PlottingPosition(pSheet.GroupCount, prevalpha, sumP)

					Select Case pSheet.FirstRow
						Case 5, 8
							.X = DistributionFunctions.ExtremeValueQuantile(tempy)
						Case 1, 2, 3
							.X = DistributionFunctions.NormalQuantile(tempy)
						Case 6, 7
							.X = DistributionFunctions.Logit(tempy)
						Case 4
							.X = DistributionFunctions.ExponentialQuantile(tempy)
					End Select

					' All sums are weighted by Count, and dummy totals the counts of the plotted
					' rows for the means.
					e = e + .X * .Count
					f = f + .Y * .Count

					sx2 = sx2 + .X * .X * .Count
					sy2 = sy2 + .Y * .Y * .Count
					sxy = sxy + .X * .Y * .Count

					TieCount = TieCount + .Count
				Else
					If test = 0 Then
						TieCount = TieCount + .Count
					Else
						test = 0
					End If
				End If
			End With
		Next i

		If dummy > 0 Then
			xbar = e / dummy
			ybar = f / dummy
		End If

		sxx = 0
		sxysum = 0
		syy = 0

		Dim iend1t As Integer = iend
		' Centered sums of squares and cross products about the weighted means, used for the slope
		' fits.
		For i = 1 To iend1t
			With pRow(i)
				If .Censor <> 0 Then
					xobs = .X - xbar
					yobs = .Y - ybar
					sxysum = sxysum + xobs * yobs * .Count
					sxx = sxx + xobs * xobs * .Count
					syy = syy + yobs * yobs * .Count
				End If
			End With
		Next i

		With pSheet.Groups(izg)
			Select Case pSheet.FirstRow
				Case 8
					If pSheet.Count12 = 0 Then
						' Code 8 fits Y on X. The shape is the reciprocal slope sxx/sxysum and the
						' scale is exp of the Y-intercept.
						If sxysum <> 0 Then .wPP.Shape.Value = sxx / sxysum
						If .wPP.Shape.Value <> 0 Then
							alpha = ybar - 1 / (.wPP.Shape.Value) * xbar
							.wPP.Scale.Value = Math.Exp(alpha)
						End If
					Else
						' The X-on-Y variant inverts the slope. If the log-scale intercept is 300
						' or more, the scale falls back to 1 to avoid overflow.
						If syy > 0 Then
							.wPP.Shape.Value = sxysum / syy
							alpha = xbar - (.wPP.Shape.Value) * ybar
							alpha = -alpha / (.wPP.Shape.Value)
							If alpha < 300 Then
								.wPP.Scale.Value = Math.Exp(alpha)
							Else
								.wPP.Scale.Value = 1
							End If
						End If
					End If
				Case 4
					If pSheet.Count12 = 0 Then
						' Code 4 fixes the shape at 1 and fits a line through the origin, so it
						' uses the uncentered sums sx2, sy2 and sxy.
						.wPP.Shape.Value = 1
						If sx2 > 0 Then
							.wPP.Scale.Value = sxy / sx2
						Else
							.wPP.Scale.Value = 1
						End If
					Else
						.wPP.Shape.Value = 1
						If sxy > 0 Then
							.wPP.Scale.Value = sy2 / sxy
						Else
							.wPP.Scale.Value = 1
						End If
					End If
				Case 1, 2, 3, 5, 6, 7
					' Y on X: the slope goes to Scale and the intercept to Shape. Nothing changes
					' when X has no spread or no rows were plotted.
					If pSheet.Count12 = 0 Then
						If sxx > 0 Then
							slope = sxysum / sxx
							If dummy > 0 Then
								.wPP.Scale.Value = slope
								.wPP.Shape.Value = ybar - slope * xbar
							End If
						End If
					Else
						' X on Y: inverting slope and intercept gives the same Scale/Shape form as
						' the branch above.
						If dummy > 0 AndAlso syy > 0 Then
							slope = sxysum / syy
							xint = xbar - slope * ybar
							If slope <> 0 Then
								.wPP.Scale.Value = 1 / slope
								.wPP.Shape.Value = -.wPP.Scale.Value * xint
							End If
						End If
					End If
			End Select
		End With
	End Sub
	
	Function ComputeThresholdCorrelation(ByRef tval As Double, ByRef pSheet As AnalysisModels.WeibullState, ByRef pRow() As AnalysisModels.WeibullRowType) As Double
		' This function returns r^2 for a specific threshold.
		pSheet.Groups(pSheet.ColumnCount).wPP.Threshold.Value = tval
		FitRegressionParms(pSheet, pRow)
		
		Dim ifin As Integer = pSheet.Groups(pSheet.ColumnCount).Nxy
		Dim xs() As Double
		ReDim xs(ifin)
		Dim ys() As Double
		ReDim ys(ifin)
		Dim weights() As Double
		ReDim weights(ifin)
		Dim count, sumx, sumy, lamx, lamy, sxx, sxy, syy, r As Double
		Dim sx2, sy2, sumf, f1, f2 As Double
		
		Dim dumyes As Integer = 0
		sumx = 0
		sumy = 0
		count = 0
		sxx = 0
		syy = 0
		sxy = 0
		Dim i As Integer
		For i = 1 To pSheet.Groups(pSheet.ColumnCount).N
			With pRow(i)
				' Only plotted rows with a positive count enter the r² computation, so dumyes
				' never exceeds Nxy.
				If .Censor <> 0 And .Count > 0 Then
					dumyes = dumyes + 1
					xs(dumyes) = .X
					ys(dumyes) = .Y
					weights(dumyes) = .Count
					sumx = sumx + .X * .Count
					sumy = sumy + .Y * .Count
					count = count + .Count
					sxy = sxy + .X * .Y * .Count
					syy = syy + .Y * .Y * .Count
					sxx = sxx + .X * .X * .Count
				End If
			End With
		Next i
		
		' Fewer than two such rows, or no total count, gives r² = 0.
		If count > 0 And dumyes > 1 Then
			' For code 4 the r² is uncentered, matching the through-origin fit. Example: points
			' lying exactly on Y = kX give 1.
			If pSheet.FirstRow = 4 Then
				If sxx > 0 And syy > 0 Then
					r = sxy * sxy / sxx / syy
				Else
					r = 0
				End If
			Else
				' The other codes use the ordinary weighted squared correlation about the means.
				lamy = sumy / count
				lamx = sumx / count
				sx2 = 0
				sumf = 0
				sy2 = 0
				For i = 1 To dumyes
					f1 = xs(i) - lamx
					f2 = ys(i) - lamy
					sx2 = sx2 + f1 * f1 * weights(i)
					sy2 = sy2 + f2 * f2 * weights(i)
					sumf = sumf + f1 * f2 * weights(i)
				Next i
				If sx2 > 0 And sy2 > 0 Then
					r = sumf * sumf / sx2 / sy2
				Else
					r = 0
				End If
			End If
		Else
			r = 0
		End If
		
		ComputeThresholdCorrelation = r
	End Function
	
	'-----------------------------------------------------------------------------------------------------------------------
	' This subroutine estimates the threshold by maximizing the probability plot correlation.
	'-----------------------------------------------------------------------------------------------------------------------
	Sub EstimateThreshold(ByRef pSheet As AnalysisModels.WeibullState, ByRef pRow() As AnalysisModels.WeibullRowType, ByRef pMightyForm As ZENDEZO.PanelFrm)
		
		' ValueCount = 2 selects a differential-evolution search for the threshold that maximizes
		' ComputeThresholdCorrelation. Any other value only refits with the current threshold.
		Dim rsqmaxind As Integer
		If pSheet.ValueCount = 2 Then
			' LS
			Dim ind1 As Integer
			Dim i As Integer
			Dim ind2, ind3, nold As Integer
			Dim cs3, tval, rsqt As Double
			' The threshold must stay below slow, the smallest time among failure, interval and
			' left rows, so that every plotted shifted time stays positive.
			Dim slow As Double = 1.7E+308
			With pSheet.Groups(pSheet.ColumnCount)
				If .TMinFCensor <> -1.7E+308 Then
					If slow > .TMinFCensor Then slow = .TMinFCensor
				End If
				' Intervals
				If .TMinICensor <> -1.7E+308 Then
					If slow > .TMinICensor Then slow = .TMinICensor
				End If
				' Left
				If .TMinLCensor <> -1.7E+308 Then
					If slow > .TMinLCensor Then slow = .TMinLCensor
				End If
				Dim f3 As Integer = .NumFailCensorRows + .NumIntCensorRows + .NumLeftCensorRows
				' With two or fewer such rows the threshold is fixed at 0.
				If f3 <= 2 Then
					.wPP.Threshold.Value = 0
					.wMLE.Threshold.Value = 0
					FitRegressionParms(pSheet, pRow)
					Exit Sub
				End If
			End With
			
			' Candidates are kept just under slow and above LowerBound. A LowerBound above that
			' ceiling is replaced by 0.
			Dim sumP As Double = slow * 0.99999
			Dim sumen As Double = pSheet.LowerBound
			Dim tmin As Double = pSheet.LowerBound
			If sumen > sumP Then sumen = 0
			If tmin > sumP Then tmin = 0
			
			' LabelCount sets the population size, YMax the step factor and YMin the threshold
			' that a random draw must exceed before the difference term is added.
			Dim nlhsval As Integer = pSheet.LabelCount
			Dim rta As Double = (sumP - sumen) / 2
			Dim cs(), rsq() As Double
			ReDim cs(nlhsval)
			ReDim rsq(nlhsval)
			Dim rsqmax As Double = -1.7E+308
			
			Dim fstp As Double = pSheet.YMax
			Dim beta As Double = pSheet.YMin

			For i = 1 To nlhsval
				' Initial candidates are spread uniformly over the range. Any that land outside it
				' are redrawn uniformly in [0, slow).
				cs(i) = (sumP + sumen) / 2 + (2 * TextBuilder.NextDouble() - 1) * rta
				If cs(i) >= slow Then
					cs(i) = slow * TextBuilder.NextDouble()
				End If
				If cs(i) <= tmin Then
					cs(i) = slow * TextBuilder.NextDouble()
				End If
				
				rsq(i) = ComputeThresholdCorrelation(cs(i), pSheet, pRow)
				If rsq(i) > rsqmax Then
					rsqmax = rsq(i)
					rsqmaxind = i
				End If
			Next i
			
			' Guard for a best index that was never assigned.
			If rsqmaxind = 0 Then rsqmaxind = 1
			' pSheet.Columns caps the generations, and DeIters records how many were run.
			For ind1 = 1 To pSheet.Columns
				pSheet.Groups(pSheet.ColumnCount).wPP.DeIters = ind1
				If ind1 Mod 5 = 0 Then
					StyleMapper.AppendLine(pMightyForm.RichTextBox_Notes, StringTable.ReadString(1053883) & ind1)
					ChartHelpers.PollForCancel()
				End If
				nold = 0
				
				For i = 1 To nlhsval
					' CInt rounds, so the draw can reach nlhsval + 1 and is clamped.
					ind2 = CInt(CSng(TextBuilder.NextDouble() * nlhsval)) + 1
					If ind2 > nlhsval Then ind2 = nlhsval
					ind3 = CInt(CSng(TextBuilder.NextDouble() * nlhsval)) + 1
					If ind3 > nlhsval Then ind3 = nlhsval
					' Each trial blends the member with the current best by fstp, and sometimes
					' adds fstp times the difference of two random members.
					cs3 = cs(i) * (1 - fstp) + cs(rsqmaxind) * fstp
					If TextBuilder.NextDouble() > beta Then cs3 = cs3 + fstp * (cs(ind2) - cs(ind3))
					
					If cs3 >= slow Then
						cs3 = slow * TextBuilder.NextDouble()
					End If
					
					If cs3 <= tmin Then
						cs3 = slow * TextBuilder.NextDouble()
					End If
					
					tval = cs3
					rsqt = ComputeThresholdCorrelation(tval, pSheet, pRow)
					' Greedy replacement: a trial replaces its member only when it raises r², and
					' the best index is updated as well.
					If rsqt > rsq(i) Then
						nold = nold + 1
						cs(i) = tval
						rsq(i) = rsqt
						If rsqt > rsqmax Then
							rsqmax = rsqt
							rsqmaxind = i
						End If
					End If
				Next i
				' The search stops at the first generation in which no member improved.
				If nold = 0 Then
					Exit For
				End If
			Next ind1
			' The final refit replaces the parameters left by the last trial with those of the
			' best threshold.
			pSheet.Groups(pSheet.ColumnCount).wPP.Threshold.Value = cs(rsqmaxind)
			pSheet.Groups(pSheet.ColumnCount).wMLE.Threshold.Value = cs(rsqmaxind)
			FitRegressionParms(pSheet, pRow)
			Exit Sub
		End If
		' MLE
		FitRegressionParms(pSheet, pRow)
	End Sub
	
	''' <summary>
	''' Fills Mean, Variance, Mode and median of pParms for distribution code i from Shape, Scale
	''' and Threshold. For every code except 4 and 8, Shape holds the location parameter, as
	''' FitRegressionParms stores it. Codes outside 1 to 8 leave pParms unchanged.
	''' </summary>
	Sub ComputeDistributionStats(ByRef i As Integer, ByRef pParms As AnalysisModels.WeibullParmsType)
		
		Dim tmean, tvar, alpha, theta, temp, b1, b2, b0, shape, scale, threshold As Double
		shape = pParms.Shape.Value
		scale = pParms.Scale.Value
		threshold = pParms.Threshold.Value
		
		Select Case i
			' Mean and variance use Gamma(1 + 1/shape) and Gamma(1 + 2/shape). Example: shape 1,
			' scale 2, threshold 0 gives mean 2, variance 4, mode 0 and median 2·ln 2 ≈ 1.386.
			' Nothing is set when the shape is not positive.
			Case 4, 8
				If shape > 0 Then
					temp = 1 + 1 / shape
					tmean = Math.Exp(SpecialFunctions.LogGamma(temp))
					pParms.Mean = threshold + scale * tmean
					temp = 1 + 2 / shape
					tvar = SpecialFunctions.LogGamma(temp)
					pParms.Variance = scale * scale * (Math.Exp(tvar) - tmean * tmean)
					If shape > 1 Then
						pParms.Mode = scale * ((shape - 1) / shape) ^ (1 / shape) + threshold
					Else
						pParms.Mode = threshold
					End If
					pParms.median = threshold + scale * (Math.Log(2)) ^ (1 / shape)
				End If
			Case 1
				' The base-10 log form: 2.30258509299405 is ln 10, which turns the log10 location
				' and scale into natural-log moments.
				pParms.Mean = threshold + 10 ^ (shape + scale * scale * 2.30258509299405 / 2)
				pParms.median = threshold + 10 ^ shape
				pParms.Mode = threshold + 10 ^ (shape - 2.30258509299405 * scale * scale)
				pParms.Variance = (pParms.Mean - threshold) * (pParms.Mean - threshold) * (10 ^ (2.30258509299405 * scale * scale) - 1)
			Case 2
				' Natural-log form: the mean is exp(μ + σ²/2), the variance exp(2μ + σ²)(exp(σ²) -
				' 1), all shifted by the threshold.
				pParms.Mean = threshold + Math.Exp(shape + scale * scale / 2)
				pParms.median = threshold + Math.Exp(shape)
				pParms.Mode = threshold + Math.Exp(shape - scale * scale)
				pParms.Variance = Math.Exp(2 * shape + scale * scale) * (Math.Exp(scale * scale) - 1)
			Case 3
				pParms.Mean = threshold + shape
				pParms.median = threshold + shape
				pParms.Mode = threshold + shape
				pParms.Variance = scale * scale
			Case 5
				' Uses Euler's constant 0.5772 for the mean shift and π²/6 for the variance
				' factor.
				pParms.Mean = threshold + shape + scale * 0.577215664901533
				pParms.Variance = 1.644934066848223 * scale * scale
				pParms.Mode = threshold + shape
				pParms.median = threshold + shape - scale * Math.Log(Math.Log(2))
			Case 7
				pParms.Mean = threshold + shape
				' The variance factor 3.2899 is π²/3.
				pParms.Variance = 3.289868133696446 * scale * scale
				pParms.Mode = threshold + shape
				pParms.median = threshold + shape
			Case 6
				' Here alpha = 1/scale and theta = -shape/scale. The mean and variance come from
				' sine expressions in π/alpha. A nonpositive scale writes the -1.7E+308 marker to
				' all four fields.
				If scale > 0 Then
					alpha = 1 / scale
					theta = -shape / scale
					' An alpha below 1 puts the mode at the threshold.
					If alpha < 1 Then
						pParms.Mode = threshold
					Else
						temp = (alpha - 1) / (alpha + 1)
						If -theta < 300 Then
							pParms.Mode = threshold + (temp * Math.Exp(-theta)) ^ (1 / alpha)
						Else
							pParms.Mode = -1.7E+308
						End If
					End If
					' Calculate Mean
					b0 = Math.Exp(-theta / alpha) * 3.14159265358979 / alpha
					pParms.Mean = threshold + b0 / Math.Sin(3.14159265358979 / alpha)
					
					' calc variance
					b1 = Math.Exp(-2 * theta / alpha) * 2 * 3.14159265358979 / alpha
					b2 = Math.Sin(2 * 3.14159265358979 / alpha)
					pParms.Variance = b1 / b2 - Math.Pow(pParms.Mean - threshold, 2)
					
					If -theta < 300 Then
						pParms.median = threshold + (Math.Exp(-theta)) ^ (1 / alpha)
					Else
						pParms.median = -1.7E+308
					End If
				Else
					pParms.Mean = -1.7E+308
					pParms.Variance = -1.7E+308
					pParms.Mode = -1.7E+308
					pParms.median = -1.7E+308
				End If
		End Select
	End Sub
	
	
	' --------------------------------------------
	' Returns Name of Distribution
	' --------------------------------------------
	Function GetDistributionName(ByRef i As Integer) As String
		
		' Maps codes 1 to 8 to their display names from StringTable. Any other code returns an
		' empty string.
		Select Case i
			Case 1
				GetDistributionName = StringTable.ReadString(627895)
			Case 2
				GetDistributionName = StringTable.ReadString(627918)
			Case 3
				GetDistributionName = StringTable.ReadString(205124)
			Case 4
				GetDistributionName = StringTable.ReadString(570298)
			Case 5
				GetDistributionName = StringTable.ReadString(627828)
			Case 6
				GetDistributionName = StringTable.ReadString(627872)
			Case 7
				GetDistributionName = StringTable.ReadString(627855)
			Case 8
				GetDistributionName = StringTable.ReadString(317151)
			Case Else
				GetDistributionName = ""
		End Select
	End Function
	
	
	''' <summary>
	''' Has the same standardization and SE as ComputeIntervalBounds but returns |pTarget - F(z)| at
	''' z and at z ∓ zdf·SE, which suits searching for the time whose probability equals pTarget.
	''' The absolute value means pLow is not necessarily below pHigh. Example: pTarget 0.5 with a
	''' normal F at z = 0 gives 0.
	''' </summary>
	Sub ComputeStandardErrorBounds(ByRef pTarget As Double, ByRef pTime As Double, ByRef pTransform As Integer, ByRef pDist As Integer, ByRef pMethod As Integer, ByRef parm1 As Double, ByRef parm2 As Double, ByRef matx(,) As Double, ByRef zdf As Double, ByRef pLow As Double, ByRef pValue As Double, ByRef pHigh As Double)
		
		If pTime > 0 Then
			Dim timeValue As Double        ' value that time is converted to
			Dim stan As Double     ' standardized variate for time
			Dim ste1 As Double
			
			Select Case pTransform
				Case 1
					timeValue = Math.Log(pTime)
				Case 2
					timeValue = SpecialFunctions.Log10(pTime)
				Case Else
					timeValue = pTime
			End Select
			
			If parm2 > 0 Then
				stan = (timeValue - parm1) / parm2
				ste1 = Math.Sqrt(Math.Abs(matx(1, 1) + stan * stan * matx(2, 2) + 2 * stan * matx(1, 2))) / parm2
				Select Case pDist
					Case 4, 5, 8
						pValue = Math.Abs(pTarget - DistributionFunctions.GumbelCdf(stan))
						pLow = Math.Abs(pTarget - DistributionFunctions.GumbelCdf(stan - zdf * ste1))
						pHigh = Math.Abs(pTarget - DistributionFunctions.GumbelCdf(stan + zdf * ste1))
					Case 1, 2, 3
						pValue = Math.Abs(pTarget - DistributionFunctions.NormalCdf(stan))
						pLow = Math.Abs(pTarget - DistributionFunctions.NormalCdf(stan - zdf * ste1))
						pHigh = Math.Abs(pTarget - DistributionFunctions.NormalCdf(stan + zdf * ste1))
					Case 6, 7
						pValue = Math.Abs(pTarget - DistributionFunctions.LogisticCdf(stan))
						pLow = Math.Abs(pTarget - DistributionFunctions.LogisticCdf(stan - zdf * ste1))
						pHigh = Math.Abs(pTarget - DistributionFunctions.LogisticCdf(stan + zdf * ste1))
				End Select
			Else
				' A nonpositive scale or time returns 1 for all three outputs rather than 0.
				pValue = 1
				pHigh = 1
				pLow = 1
			End If
		Else
			pValue = 1
			pHigh = 1
			pLow = 1
		End If
	End Sub
	
	'-----------------------------------------------------------------------------------------------------------------------
	' This subroutine calculates smoothed hazard estimates and their confidence limits.
	'-----------------------------------------------------------------------------------------------------------------------
	Sub ComputeConfidenceBounds(ByRef pCount As Integer, ByRef pHazard(,) As Double, ByRef pLower(,) As Double, ByRef pUpper(,) As Double, ByRef pSE(,) As Double, ByRef pRow() As AnalysisModels.WeibullRowType, ByRef pSheet As AnalysisModels.WeibullState)
		' Builds a kernel-smoothed hazard at each grid time pHazard(0, cntr) from the increments
		' of the rows' Hazard(4) values, with a variance built from the increments of their
		' squared SE. Results go into column ColumnCount of the four arrays, and nothing is
		' written unless at least two rows qualify.
		Dim ifin As Integer = pSheet.ColumnCount
		
		Dim iend As Integer = pSheet.Groups(ifin).N
		Dim hazard2(iend) As Double
		Dim fc(iend) As Double
		Dim count2(iend) As Double
		Dim time2(iend) As Double
		Dim dumyes As Integer
		Dim prevalpha, prevse, r, temps As Double
		Dim slow, too, sd, sdexp, ts, tewk As Double
		Dim icount, it As Integer
		Dim a As Double
		
		dumyes = 0
		prevalpha = 0
		prevse = 0

		Dim j As Integer
		For j = 1 To iend
			With pRow(j)
				' Right-censored rows and rows whose Hazard(4) value holds the marker are skipped,
				' so increments are taken between consecutive kept rows.
				If .Censor <> 0 And .Hazard(4).Value <> -1.7E+308 Then
					dumyes = dumyes + 1
					time2(dumyes) = .Time
					count2(dumyes) = .Count
					r = .Hazard(4).SE ^ 2
					hazard2(dumyes) = .Hazard(4).Value - prevalpha
					' Abs keeps each variance increment nonnegative even when the SE² sequence
					' dips.
					fc(dumyes) = Math.Abs(r - prevse)
					prevalpha = .Hazard(4).Value
					prevse = r
				End If
			End With
		Next j
		ChartHelpers.PollForCancel()

		If dumyes > 1 Then
			temps = time2(dumyes)

			' The bandwidth is XMin itself when ShowGrid is 0, otherwise XMin percent of Kappa.
			' Example: XMin 10 and Kappa 500 give 50. A nonpositive result becomes 1000, and the
			' bandwidth is capped at Kappa.
			If pSheet.ShowGrid = 0 Then
				pSheet.XMax = pSheet.XMin
			Else
				pSheet.XMax = pSheet.XMin / 100 * pSheet.Kappa
			End If
			
			If pSheet.XMax <= 0 Then
				pSheet.XMax = 1000
			End If
			
			If pSheet.XMax > pSheet.Kappa Then
				pSheet.XMax = pSheet.Kappa
			End If
			slow = pSheet.XMax
			
			icount = pSheet.ShowLegend

			Dim cntr As Integer
			For cntr = 1 To pCount
				If cntr Mod 50 = 0 Then
					ChartHelpers.PollForCancel()
				End If
				too = pHazard(0, cntr)
				' Grid times beyond Kappa, the largest failure time, get the marker in every
				' output.
				If too <= pSheet.Kappa Then
					sd = 0
					sdexp = 0
					it = 0
					Dim k As Integer
					For k = 1 To dumyes
						' Weights are divided by the bandwidth. The sum stops at the first zero
						' weight after a positive one, which relies on time2 being ascending.
						ts = WeibullFitter.KernelWeight(icount, slow, too, time2(k), temps)
						If ts > 0 Then
							it = 1
							tewk = ts / slow
							sd = sd + tewk * hazard2(k)
							sdexp = sdexp + tewk * tewk * fc(k)
						ElseIf it = 1 Then
							Exit For
						End If
					Next k
					' A smoothed sum of zero or less cannot take log-scale limits, so every output
					' for that grid point gets the marker.
					If sd > 0 Then
						pHazard(ifin, cntr) = sd
						SpecialFunctions.AdjustLimit(sd, pSheet.Gamma2, pSheet.Threshold2)
						
						pSE(ifin, cntr) = Math.Sqrt(Math.Abs(sdexp))
						If pHazard(ifin, cntr) <> -1.7E+308 Then
							If pHazard(ifin, cntr) > 0 Then
								' ConfidenceLevel acts directly as the multiplier on SE/hazard, so
								' limits are hazard·exp(±a). Exp is skipped from 300 upward.
								a = pSheet.ConfidenceLevel * pSE(ifin, cntr) / pHazard(ifin, cntr)
								If -a < 300 Then
									pLower(ifin, cntr) = pHazard(ifin, cntr) * Math.Exp(-a)
								Else
									pLower(ifin, cntr) = -1.7E+308
								End If
								If a < 300 Then
									pUpper(ifin, cntr) = pHazard(ifin, cntr) * Math.Exp(a)
								Else
									pUpper(ifin, cntr) = -1.7E+308
								End If
							End If
						Else
							pLower(ifin, cntr) = -1.7E+308
							pUpper(ifin, cntr) = -1.7E+308
						End If
					Else
						pHazard(ifin, cntr) = -1.7E+308
						pSE(ifin, cntr) = -1.7E+308
						pLower(ifin, cntr) = -1.7E+308
						pUpper(ifin, cntr) = -1.7E+308
					End If
				Else
					pHazard(ifin, cntr) = -1.7E+308
					pSE(ifin, cntr) = -1.7E+308
					pLower(ifin, cntr) = -1.7E+308
					pUpper(ifin, cntr) = -1.7E+308
				End If
			Next cntr
		End If
	End Sub
End Module
End Namespace
