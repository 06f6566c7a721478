' Computes process-capability statistics for each data segment from 1 to _subsetStart and stores
' them in _parameters. For each segment it sets the mean and sigma and derives limits from them.
' It then scans every observation tagged with that segment, skips excluded subgroups and missing
' cells, and collects the remaining values. From those values it counts out-of-spec points,
' tallies a seven-bin z-score histogram and runs the normality tests. Finally it derives Cp, Cpk,
' their bounds and Cpm. Class fields serve as scratch state throughout, and
' ChartHelpers.PollForCancel is called at several points so a long run can be stopped.
Namespace Reporting

Partial Friend NotInheritable Class BarChartReport

	Private Sub ComputeCapabilityIndices()
		'Calculates values at the end of each segment of data

		Dim isExcluded As Boolean

		StyleMapper.AppendLine(_panel.RichTextBox_Notes, _categoryNames(135))

		For CapIndex = 1 To _subsetStart
			' A nonzero FixedMeanInt takes the mean from column 0 of _centerValues; otherwise it
			' comes from column 1.
			If _parameters.FixedMeanInt <> 0 Then
				'--------------Fixed mean
				_parameters.Mean(CapIndex) = _centerValues(CapIndex, 0)
			Else
				_parameters.Mean(CapIndex) = _centerValues(CapIndex, 1)
			End If

			'Sigma Set
			_parameters.Sigma(CapIndex) = _leftGrid(CapIndex, _columnIndex2)

			'Limits
			_parameters.PrcntUs(CapIndex) = 0
			_parameters.PrcntLs(CapIndex) = 0
			' The 3-sigma limits are written only for a positive sigma, so a zero sigma leaves
			' this segment's previous values in place; the 4-sigma limits below are always written
			' and collapse onto the mean when sigma is 0.
			If _parameters.Sigma(CapIndex) > 0 Then
				_parameters.cl3Lower(CapIndex) = _parameters.Mean(CapIndex) - (3 * _parameters.Sigma(CapIndex))
				_parameters.cl3upper(CapIndex) = _parameters.Mean(CapIndex) + (3 * _parameters.Sigma(CapIndex))
			End If
			_parameters.cl4lower(CapIndex) = _parameters.Mean(CapIndex) - (4 * _parameters.Sigma(CapIndex))
			_parameters.cl4upper(CapIndex) = _parameters.Mean(CapIndex) + (4 * _parameters.Sigma(CapIndex))
			' These 5- and 6-sigma values go into single fields rather than per-segment arrays, so
			' after the loop only the last segment's values remain.
			_snapshotC = _parameters.Mean(CapIndex) - (5 * _parameters.Sigma(CapIndex))
			_snapshotD = _parameters.Mean(CapIndex) + (5 * _parameters.Sigma(CapIndex))
			_snapshotE = _parameters.Mean(CapIndex) - (6 * _parameters.Sigma(CapIndex))
			_snapshotF = _parameters.Mean(CapIndex) + (6 * _parameters.Sigma(CapIndex))

			_parameters.capcount(CapIndex) = 0
			' Counts the values kept for this segment and serves as the write index into
			' _smoothedSeries.
			_fontSizeIndex = 0

			For _barCount = 1 To _parameters.obscount
				' Every 1000th observation checks for cancellation and writes the running count to
				' the notes box as progress.
				If _barCount Mod 1000 = 0 Then
					ChartHelpers.PollForCancel()
					StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & _barCount)
				End If

				If _subgroups(_barCount).Segment = CapIndex Then 'see if obs is in current segment

					' With UseRuns off the run count is forced to 0, so no subgroup is dropped for
					' runs. Otherwise Xruns is used, falling back to Rruns, and any nonzero result
					' excludes the whole subgroup.
					If _parameters.UseRuns = 0 Then
						_degreesOfFreedom = 0
					Else
						_degreesOfFreedom = _subgroups(_barCount).Xruns
						If _degreesOfFreedom = 0 Then _degreesOfFreedom = _subgroups(_barCount).Rruns
					End If

					'Check to see if point is excluded
					If _subgroups(_barCount).Count > 0 And _degreesOfFreedom = 0 Then

						If _parameters.InputType = 0 Then
							' ReDim clears the flags for every row, so marks from an earlier row
							' cannot carry over.
							ReDim _isRowSelected(_parameters.SubgroupSize)
							ProcDataHelpers.MarkMissingCells(_subgroups(_barCount).Row, _parameters.SubgroupSize, _cellGrid, _isRowSelected,
								_attachedObjects, _leftOffset)
						Else
							ProcDataHelpers.LoadRowValuesOrBlank(_subgroups(_barCount).Row, _parameters.NumVars, _valueItems, _attachedObjects, _leftOffset)
						End If

						'loop through all variables
						For _pageCount = 1 To _parameters.NumVars
							If _parameters.InputType = 0 Then
								_thresholdA = _attachedObjects(_pageCount) 'assign chart value from current variable
								isExcluded = _isRowSelected(_pageCount)
							Else
								'the value may not be in variable one, so find it
								_thresholdA = _attachedObjects(_valueItems(_pageCount).VarNo) 'assign chart value from current variable
								' Any value at or below -1.7E+308 is treated as a blank cell and
								' excluded.
								If _thresholdA > -1.7E+308 Then
									isExcluded = False
								Else
									isExcluded = True
								End If
							End If

							If isExcluded = False Then
								'find number of points out of specifications
								If _parameters.UpperSpecFlag = -1 AndAlso _thresholdA > _parameters.UpperSpec Then _parameters.PrcntUs(CapIndex) = _parameters.PrcntUs(CapIndex) + 1
								If _parameters.LowerSpecFlag <> 0 AndAlso _thresholdA < _parameters.LowerSpec Then _parameters.PrcntLs(CapIndex) = _parameters.PrcntLs(CapIndex) + 1

								_fontSizeIndex = _fontSizeIndex + 1

								' The buffer grows in steps of 100 with Preserve. _rowHeight is
								' not reset between segments, so capacity carries over.
								If _fontSizeIndex > _rowHeight Then
									_rowHeight = _rowHeight + 100
									ReDim Preserve _smoothedSeries(_rowHeight)
								End If

								_smoothedSeries(_fontSizeIndex) = _thresholdA
								_parameters.capcount(CapIndex) = _parameters.capcount(CapIndex) + 1

								If _parameters.Sigma(CapIndex) > 0.0# Then
									' Standardizes the value against this segment's mean. With no
									' positive sigma every value lands in the centre bin.
									_elapsedTime = (_thresholdA - _parameters.Mean(CapIndex)) / _parameters.Sigma(CapIndex)
								Else
									_elapsedTime = 0.0#
								End If

								' Maps the z-score to bins 2 to 8, where bin k covers roughly z
								' from k-5.5 to k-4.5. For example, z = -1.2 gives Int(-120 + 550)
								' \ 100 = 4, z = 0 gives 5, and anything beyond ±2.5 is clamped to
								' 2 or 8.
								_itemCount = Int((_elapsedTime * 100.0#) + 550.0#) \ 100
								If _itemCount < 2 Then
									_itemCount = 2
								Else
									If _itemCount > 8 Then _itemCount = 8
								End If

								_parameters.Freq(CapIndex, _itemCount) = _parameters.Freq(CapIndex, _itemCount) + 1
							End If
						Next
					End If 'excluded points
				End If 'segment number
			Next

			' Sorts only the first _fontSizeIndex entries. The main test needs at least 3 values
			' and the alternate test needs at least 8.
			If _fontSizeIndex > 2 Then
				Call ArraySorter.SortLeadingDoubles(_fontSizeIndex, _smoothedSeries)
				Call ShapiroWilk.RunTest(_fontSizeIndex, _smoothedSeries, ThirdValue, FourthValue, _wordCount)
			End If

			If _fontSizeIndex >= 8 Then
				Call ShapiroWilk.RunAlternateTest(_fontSizeIndex, _smoothedSeries, 2, ValueE, ValueF, _wordCount)
			End If

			ChartHelpers.PollForCancel()
			If _parameters.capcount(CapIndex) > 0.0# Then
				' The raw out-of-spec counts are kept before being turned into percentages; for
				' example, 3 of 60 values becomes 5.
				_mergeCounts(CapIndex) = _parameters.PrcntUs(CapIndex)
				_mergeIndexes(CapIndex) = _parameters.PrcntLs(CapIndex)
				_parameters.PrcntUs(CapIndex) = _parameters.PrcntUs(CapIndex) / _parameters.capcount(CapIndex) * 100
				_parameters.PrcntLs(CapIndex) = _parameters.PrcntLs(CapIndex) / _parameters.capcount(CapIndex) * 100

				_centerLine = 0.0#

				' Frequency slots 2 to 8 become bins 1 to 7. The outer edges sit at ±2.5 sigma
				' from the mean, and the inner edges are _elapsedSeries entries scaled by sigma
				' and shifted by the mean.
				For _itemCount = 2 To 8
					_lineCount = _itemCount - 1

					If _itemCount = 2 Then
						_offsetB = -2.5 * _parameters.Sigma(CapIndex) + _parameters.Mean(CapIndex)
						_parameters.bin(CapIndex, _lineCount).Lower = _offsetB
					Else
						If _itemCount = 8 Then
							_offsetB = 2.5 * _parameters.Sigma(CapIndex) + _parameters.Mean(CapIndex)
							_parameters.bin(CapIndex, _lineCount).Upper = _offsetB
						Else
							_scaleE = _elapsedSeries(_itemCount - 1)
							_scaleF = _elapsedSeries(_itemCount)
							_offsetB = _scaleE * _parameters.Sigma(CapIndex) + _parameters.Mean(CapIndex)
							_offsetC = _scaleF * _parameters.Sigma(CapIndex) + _parameters.Mean(CapIndex)
							_parameters.bin(CapIndex, _lineCount).Lower = _offsetB
							_parameters.bin(CapIndex, _lineCount).Upper = _offsetC
						End If
					End If

					_centerLine = _centerLine + _parameters.Freq(CapIndex, _itemCount)
					_parameters.bincount(CapIndex, _lineCount) = _parameters.Freq(CapIndex, _itemCount)
				Next

				' Bins 1 and 7 only had their outer edge set in the loop, so their inner edges are
				' copied from the neighbouring bins.
				_parameters.bin(CapIndex, 1).Upper = _parameters.bin(CapIndex, 2).Lower
				_parameters.bin(CapIndex, 7).Lower = _parameters.bin(CapIndex, 6).Upper
			End If

			ChartHelpers.PollForCancel()

			If _parameters.Sigma(CapIndex) > 0.0# Then
				If _parameters.LowerSpecFlag <> 0 Then
					' For example, mean 10, sigma 1 and LowerSpec 7 give zlower = -3 and cpk1 = 1.
					_parameters.zlower(CapIndex) = (_parameters.LowerSpec - _parameters.Mean(CapIndex)) / _parameters.Sigma(CapIndex)
					_parameters.cpk1(CapIndex) = -_parameters.zlower(CapIndex) / 3
				End If

				If _parameters.UpperSpecFlag <> 0 Then
					_parameters.zupper(CapIndex) = (_parameters.UpperSpec - _parameters.Mean(CapIndex)) / _parameters.Sigma(CapIndex)
					_parameters.cpk2(CapIndex) = _parameters.zupper(CapIndex) / 3
				End If

				If _parameters.TargetFlag <> 0 Then
					_parameters.ztarget(CapIndex) = (_parameters.Target - _parameters.Mean(CapIndex)) / _parameters.Sigma(CapIndex)
				End If

				If (_parameters.LowerSpecFlag = -1) Or (_parameters.UpperSpecFlag = -1) Then
					'Cpk = smallest of Cpk1 and Cpk2
					If _parameters.LowerSpecFlag = -1 Then
						If _parameters.UpperSpecFlag = -1 Then
							If _parameters.cpk1(CapIndex) < _parameters.cpk2(CapIndex) Then
								_parameters.cpk(CapIndex) = _parameters.cpk1(CapIndex)
							Else
								_parameters.cpk(CapIndex) = _parameters.cpk2(CapIndex)
							End If
						Else 'Only Lower Spec
							_parameters.cpk(CapIndex) = _parameters.cpk1(CapIndex)
						End If
					Else 'Only Upper Spec
						_parameters.cpk(CapIndex) = _parameters.cpk2(CapIndex)
					End If

					' With n values and n-1 as _plotHeight, the half-width is the quantile at
					' Threshold/2 times the root of the variance estimate. The sign of that
					' quantile decides which of cpkLower and cpkUpper is smaller.
					If _parameters.capcount(CapIndex) > 3 Then
						_plotHeight = _parameters.capcount(CapIndex) - 1
						_labelWidth = ((_parameters.cpk(CapIndex) * _parameters.cpk(CapIndex)) / (2 * ((_plotHeight) - 2))) * (1 +
							(6 / _plotHeight))
						_labelWidth = _labelWidth + ((_plotHeight / (9 * ((_plotHeight) - 2))) / (_parameters.capcount(CapIndex)))
						_plotWidth = DistributionFunctions.NormalQuantile(Threshold / 2)
						_labelWidth = _plotWidth * (Math.Sqrt(Math.Abs(_labelWidth)))
						_parameters.cpkLower(CapIndex) = _parameters.cpk(CapIndex) + _labelWidth
						_parameters.cpkUpper(CapIndex) = _parameters.cpk(CapIndex) - _labelWidth
					End If

					' Cpm here is Cpk divided by the root of 1 plus the squared standardized
					' mean-to-target offset, and it is stored in _snapshotB.
					If _parameters.TargetFlag = -1 Then
						'Calculate Cpm
						_snapshotB = _parameters.cpk(CapIndex) /
							Math.Sqrt(1 + ((_parameters.Mean(CapIndex) - _parameters.Target) / _parameters.Sigma(CapIndex)) ^ 2)
					End If
				End If

				If (_parameters.LowerSpecFlag = -1) And (_parameters.UpperSpecFlag = -1) Then
					'Cp = Upper-Spec minus Lower-Spec divided by 6 sigma
					_parameters.CP(CapIndex) = (_parameters.zupper(CapIndex) - _parameters.zlower(CapIndex)) / 6

					If _parameters.capcount(CapIndex) > 1 Then
						'Calc Chi square with df = (n-1)
						_plotHeight = _parameters.capcount(CapIndex) - 1
						' Both quantiles use n-1 degrees of freedom and are divided by n-1 below,
						' so Cp is scaled by the root of each ratio.
						_axisStart = DistributionFunctions.TruncatedMean(Threshold / 2, _parameters.capcount(CapIndex) - 1)
						_axisEnd = DistributionFunctions.TruncatedMean(1 - Threshold / 2, _parameters.capcount(CapIndex) - 1)
						'Calculate confidence limits
						_parameters.cpLower(CapIndex) = _parameters.CP(CapIndex) * Math.Sqrt(Math.Abs(_axisStart / _plotHeight))
						_parameters.cpUpper(CapIndex) = _parameters.CP(CapIndex) * Math.Sqrt(Math.Abs(_axisEnd / _plotHeight))
					End If

					' This variant uses Cp instead of Cpk and stores its result in _snapshotA.
					If _parameters.TargetFlag = -1 Then
						'Calculate Cpm if target specified
						_snapshotA = _parameters.CP(CapIndex) /
							Math.Sqrt(1 + ((_parameters.Mean(CapIndex) - _parameters.Target) / _parameters.Sigma(CapIndex)) ^ 2)
					End If
				End If
			End If
			' Checks for cancellation once more before the next segment starts.
			ChartHelpers.PollForCancel()
		Next
	End Sub

End Class

End Namespace
