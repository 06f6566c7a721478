' Writes one study's section of a report into the shared _report object: either a table of
' per-look spending values or, when _reportMode is nonzero, a short titled message. In table mode,
' a header block is emitted once before the first row. It holds a title, the cumulative spent
' value, boundary names and up to four column-heading rows. One seven-column row per look from 1
' to _groupCount follows, each built in the class field _outputRow. The row's values come from
' boundary BE or BH and from the Lo, Hi or Tot series, chosen by the design code in _looks(0), the
' test direction and the report selector. Both modes end with the same keep-together layout call.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansNI

	''' <summary>
	''' rp_lngWhichReport (0 to 3) picks the title, the boundary-name lines and, for some designs,
	''' which series fills the rows. rp_lngStudy indexes _looks for the row values and marks which
	''' look numbers lie beyond it. In table mode, rp_lngSubReportRows comes back equal to
	''' _groupCount. In the other mode it is never assigned, so the caller's value is kept.
	''' </summary>
	Private Sub WriteTwoMeansOutput(ByVal rp_lngWhichReport As Integer,
												 ByVal rp_lngStudy As Integer,
												 ByRef rp_lngSubReportRows As Integer)

		Dim l_lngLoop As Integer
		Dim l_Y As Integer
		Dim l_Strings1() As String
		Dim l_Strings2() As String
		Dim l_Strings3() As String
		Dim l_Strings4() As String

		' Only mode 0 produces the table; any other value falls to the message branch below.
		If _reportMode = 0 Then
			' Resetting both l_Y and the caller's row count makes the header test pass on the
			' first look only.
			l_Y = 0
			rp_lngSubReportRows = 0

			' Zeroes slot 0 of this study's BE lower cumulative series. The loop below reads slots
			' 1 to _groupCount, so this slot is never printed here.
			_looks(rp_lngStudy).BE.LoSpentCum(0) = 0.0#

			' Looks are numbered from 1, so with _groupCount = 4 exactly four data rows are
			' written. With _groupCount = 0 only the footer check and the layout call run.
			For l_lngLoop = 1 To _groupCount

				' After the first pass, l_Y is 1 and the row count is at least 1, so the header
				' block is written exactly once per call.
				If rp_lngSubReportRows = 0 Or l_Y = 0 Then
					l_Y = 1
					' Each selector value gets its own title text followed by the study number. A
					' selector outside 0 to 3 writes no title but still gets the rest of the
					' header.
					Select Case rp_lngWhichReport
						Case 0
							AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122618) & rp_lngStudy.ToString(), 0, _report)
						Case 1
							AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122667) & rp_lngStudy.ToString(), 0, _report)
						Case 2
							AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122764) & rp_lngStudy.ToString(), 0, _report)
						Case 3
							AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122861) & rp_lngStudy.ToString(), 0, _report)
					End Select

					' The cumulative spent line uses _formatResult, the same format applied to the
					' spent columns of the rows.
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1122968), 0, ListSamples.FormatNumberValue(_cumulativeSpent, _formatResult), 0, _report, 3)

					' Selectors 0 and 1 name only BE, 2 names only BH, and 3 writes two lines
					' naming both. The names are read from _looks(0), not from the study entry
					' that supplies the row values.
					Select Case rp_lngWhichReport
						Case 0
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123019), 0, _looks(0).BE.Name, 0, _report, 3)
						Case 1
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, _report, 3)
						Case 2
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, _report, 3)
						Case 3
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, _report, 3)
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, _report, 3)
					End Select

					' Each array holds one heading row. Only the first seven entries are passed
					' on, one per table column, matching the seven row cells written later.
					l_Strings1 = New String() {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841),
											   StringTable.ReadString(1122165), StringTable.ReadString(294841), StringTable.ReadString(941689), "", "", "", "", "", ""}
					l_Strings2 = New String() {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841),
											   StringTable.ReadString(1122186), StringTable.ReadString(1123190), StringTable.ReadString(1123213), "", "", "", "", "", ""}
					l_Strings3 = New String() {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193460), StringTable.ReadString(1123213),
											   StringTable.ReadString(1122228), StringTable.ReadString(193460), StringTable.ReadString(1123190), "", "", "", "", "", ""}
					l_Strings4 = New String() {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1123236), StringTable.ReadString(193460),
											   StringTable.ReadString(1123259), StringTable.ReadString(1123236), StringTable.ReadString(193460), "", "", "", "", "", ""}

					' Designs 2, 3, 5, 6, 8 and 9 get four heading rows. Designs 1, 4 and 7, and
					' any other code, get only the last three.
					Select Case _looks(0).GSDesign
						Case 2, 3, 5, 6, 8, 9
							AutoReportModule.Invoke(l_Strings1(0), 0, l_Strings1(1), 0, l_Strings1(2), 0, l_Strings1(3), 0, l_Strings1(4), 0, l_Strings1(5), 0, l_Strings1(6), 0, _report)
					End Select

					AutoReportModule.Invoke(l_Strings2(0), 0, l_Strings2(1), 0, l_Strings2(2), 0, l_Strings2(3), 0, l_Strings2(4), 0, l_Strings2(5), 0, l_Strings2(6), 0, _report)
					AutoReportModule.Invoke(l_Strings3(0), 0, l_Strings3(1), 0, l_Strings3(2), 0, l_Strings3(3), 0, l_Strings3(4), 0, l_Strings3(5), 0, l_Strings3(6), 0, _report)
					AutoReportModule.Invoke(l_Strings4(0), 0, l_Strings4(1), 0, l_Strings4(2), 0, l_Strings4(3), 0, l_Strings4(4), 0, l_Strings4(5), 0, l_Strings4(6), 0, _report)

				End If

				' A fresh array is allocated for every look, so any column a branch below does not
				' fill stays Nothing instead of showing the previous look's text.
				ReDim _outputRow(10)

				_outputRow(0) = l_lngLoop.ToString()

				' Looks past the study get a suffix. For example, with rp_lngStudy = 2 and
				' _groupCount = 4, rows 3 and 4 are marked and rows 1 and 2 are plain.
				If l_lngLoop > rp_lngStudy Then
					_outputRow(0) &= StringTable.ReadString(1122314)
				End If

				' The design code comes from _looks(0), while all values come from
				' _looks(rp_lngStudy). In every filled row, column 1 is InfoPropsAct, 2 and 3 are
				' incremental and cumulative spent, 4 is the nominal level, and 5 and 6 are
				' incremental and cumulative percentages.
				Select Case _looks(0).GSDesign

					' Design 1 always shows the BE lower series, whatever the test direction or
					' selector.
					Case 1

						_outputRow(1) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).InfoPropsAct(l_lngLoop), _propsFormat)
						_outputRow(2) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.LoSpentInc(l_lngLoop), _formatResult)
						_outputRow(3) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.LoSpentCum(l_lngLoop), _formatResult)
						_outputRow(4) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.NominalLevel(l_lngLoop), _summaryText)
						_outputRow(5) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.LoSpentPctInc(l_lngLoop), _warningText)
						_outputRow(6) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.LoSpentPctCum(l_lngLoop), _warningText)

					' Design 2 always shows the BE total series.
					Case 2

						_outputRow(1) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).InfoPropsAct(l_lngLoop), _propsFormat)
						_outputRow(2) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.TotSpentInc(l_lngLoop), _formatResult)
						_outputRow(3) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.TotSpentCum(l_lngLoop), _formatResult)
						_outputRow(4) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.NominalLevel(l_lngLoop), _summaryText)
						_outputRow(5) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.TotSpentPctInc(l_lngLoop), _warningText)
						_outputRow(6) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.TotSpentPctCum(l_lngLoop), _warningText)

					' For design 3, direction 1 maps selector 1 to BE upper and 2 to BH lower.
					' Direction 0 swaps these, mapping 1 to BE lower and 2 to BH upper. Selector 3
					' uses BE total either way, and selector 0 fills nothing beyond column 0.
					Case 3

						' A direction other than 0 or 1 leaves columns 1 to 6 unset for every
						' look.
						Select Case _looks(rp_lngStudy).BE.TestDirection

							Case 1

								Select Case rp_lngWhichReport

									Case 1

										_outputRow(1) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).InfoPropsAct(l_lngLoop), _propsFormat)
										_outputRow(2) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.HiSpentInc(l_lngLoop), _formatResult)
										_outputRow(3) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.HiSpentCum(l_lngLoop), _formatResult)
										_outputRow(4) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.NominalLevel(l_lngLoop), _summaryText)
										_outputRow(5) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.HiSpentPctInc(l_lngLoop), _warningText)
										_outputRow(6) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.HiSpentPctCum(l_lngLoop), _warningText)

									Case 2

										_outputRow(1) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).InfoPropsAct(l_lngLoop), _propsFormat)
										_outputRow(2) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BH.LoSpentInc(l_lngLoop), _formatResult)
										_outputRow(3) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BH.LoSpentCum(l_lngLoop), _formatResult)
										_outputRow(4) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BH.NominalLevel(l_lngLoop), _summaryText)
										_outputRow(5) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BH.LoSpentPctInc(l_lngLoop), _warningText)
										_outputRow(6) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BH.LoSpentPctCum(l_lngLoop), _warningText)

									Case 3

										_outputRow(1) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).InfoPropsAct(l_lngLoop), _propsFormat)
										_outputRow(2) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.TotSpentInc(l_lngLoop), _formatResult)
										_outputRow(3) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.TotSpentCum(l_lngLoop), _formatResult)
										' With selector 3, the nominal-level column carries a
										' fixed text on look 1 and is blank on every later look,
										' rather than showing a per-look number.
										Select Case l_lngLoop
											Case 1
												_outputRow(4) = StringTable.ReadString(947823)
											Case 2
												_outputRow(4) = ""
											Case Else
												_outputRow(4) = ""
										End Select
										_outputRow(5) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.TotSpentPctInc(l_lngLoop), _warningText)
										_outputRow(6) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.TotSpentPctCum(l_lngLoop), _warningText)

								End Select

							' This mirrors the direction-1 block with Lo and Hi exchanged on both
							' boundaries.
							Case 0

								Select Case rp_lngWhichReport

									Case 1

										_outputRow(1) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).InfoPropsAct(l_lngLoop), _propsFormat)
										_outputRow(2) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.LoSpentInc(l_lngLoop), _formatResult)
										_outputRow(3) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.LoSpentCum(l_lngLoop), _formatResult)
										_outputRow(4) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.NominalLevel(l_lngLoop), _summaryText)
										_outputRow(5) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.LoSpentPctInc(l_lngLoop), _warningText)
										_outputRow(6) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.LoSpentPctCum(l_lngLoop), _warningText)

									Case 2

										_outputRow(1) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).InfoPropsAct(l_lngLoop), _propsFormat)
										_outputRow(2) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BH.HiSpentInc(l_lngLoop), _formatResult)
										_outputRow(3) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BH.HiSpentCum(l_lngLoop), _formatResult)
										_outputRow(4) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BH.NominalLevel(l_lngLoop), _summaryText)
										_outputRow(5) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BH.HiSpentPctInc(l_lngLoop), _warningText)
										_outputRow(6) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BH.HiSpentPctCum(l_lngLoop), _warningText)

									Case 3

										_outputRow(1) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).InfoPropsAct(l_lngLoop), _propsFormat)
										_outputRow(2) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.TotSpentInc(l_lngLoop), _formatResult)
										_outputRow(3) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.TotSpentCum(l_lngLoop), _formatResult)
										Select Case l_lngLoop
											Case 1
												_outputRow(4) = StringTable.ReadString(947823)
											Case 2
												_outputRow(4) = ""
											Case Else
												_outputRow(4) = ""
										End Select
										_outputRow(5) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.TotSpentPctInc(l_lngLoop), _warningText)
										_outputRow(6) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.TotSpentPctCum(l_lngLoop), _warningText)

								End Select

						End Select

					' Designs 4 and 7 fill rows only for selector 0. Direction 1 shows BE upper
					' and direction 0 shows BE lower, so selectors 1 to 3 produce rows with only
					' the look number.
					Case 4, 7

						Select Case _looks(rp_lngStudy).BE.TestDirection

							Case 1

								Select Case rp_lngWhichReport

									Case 0

										_outputRow(1) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).InfoPropsAct(l_lngLoop), _propsFormat)
										_outputRow(2) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.HiSpentInc(l_lngLoop), _formatResult)
										_outputRow(3) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.HiSpentCum(l_lngLoop), _formatResult)
										_outputRow(4) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.NominalLevel(l_lngLoop), _summaryText)
										_outputRow(5) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.HiSpentPctInc(l_lngLoop), _warningText)
										_outputRow(6) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.HiSpentPctCum(l_lngLoop), _warningText)

								End Select

							Case 0

								Select Case rp_lngWhichReport

									Case 0

										_outputRow(1) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).InfoPropsAct(l_lngLoop), _propsFormat)
										_outputRow(2) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.LoSpentInc(l_lngLoop), _formatResult)
										_outputRow(3) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.LoSpentCum(l_lngLoop), _formatResult)
										_outputRow(4) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.NominalLevel(l_lngLoop), _summaryText)
										_outputRow(5) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.LoSpentPctInc(l_lngLoop), _warningText)
										_outputRow(6) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.LoSpentPctCum(l_lngLoop), _warningText)

								End Select

						End Select

					' Designs 5 and 8 ignore both direction and selector and always show the BE
					' total series.
					Case 5, 8

						_outputRow(1) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).InfoPropsAct(l_lngLoop), _propsFormat)
						_outputRow(2) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.TotSpentInc(l_lngLoop), _formatResult)
						_outputRow(3) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.TotSpentCum(l_lngLoop), _formatResult)
						_outputRow(4) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.NominalLevel(l_lngLoop), _summaryText)
						_outputRow(5) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.TotSpentPctInc(l_lngLoop), _warningText)
						_outputRow(6) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.TotSpentPctCum(l_lngLoop), _warningText)

					' Designs 6 and 9 use exactly the same mapping as design 3, including the
					' blank nominal-level column after look 1 for selector 3.
					Case 6, 9

						Select Case _looks(rp_lngStudy).BE.TestDirection

							Case 1

								Select Case rp_lngWhichReport

									Case 1

										_outputRow(1) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).InfoPropsAct(l_lngLoop), _propsFormat)
										_outputRow(2) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.HiSpentInc(l_lngLoop), _formatResult)
										_outputRow(3) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.HiSpentCum(l_lngLoop), _formatResult)
										_outputRow(4) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.NominalLevel(l_lngLoop), _summaryText)
										_outputRow(5) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.HiSpentPctInc(l_lngLoop), _warningText)
										_outputRow(6) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.HiSpentPctCum(l_lngLoop), _warningText)

									Case 2

										_outputRow(1) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).InfoPropsAct(l_lngLoop), _propsFormat)
										_outputRow(2) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BH.LoSpentInc(l_lngLoop), _formatResult)
										_outputRow(3) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BH.LoSpentCum(l_lngLoop), _formatResult)
										_outputRow(4) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BH.NominalLevel(l_lngLoop), _summaryText)
										_outputRow(5) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BH.LoSpentPctInc(l_lngLoop), _warningText)
										_outputRow(6) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BH.LoSpentPctCum(l_lngLoop), _warningText)

									Case 3

										_outputRow(1) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).InfoPropsAct(l_lngLoop), _propsFormat)
										_outputRow(2) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.TotSpentInc(l_lngLoop), _formatResult)
										_outputRow(3) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.TotSpentCum(l_lngLoop), _formatResult)
										Select Case l_lngLoop
											Case 1
												_outputRow(4) = StringTable.ReadString(947823)
											Case 2
												_outputRow(4) = ""
											Case Else
												_outputRow(4) = ""
										End Select
										_outputRow(5) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.TotSpentPctInc(l_lngLoop), _warningText)
										_outputRow(6) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.TotSpentPctCum(l_lngLoop), _warningText)

								End Select

							Case 0

								Select Case rp_lngWhichReport

									Case 1

										_outputRow(1) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).InfoPropsAct(l_lngLoop), _propsFormat)
										_outputRow(2) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.LoSpentInc(l_lngLoop), _formatResult)
										_outputRow(3) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.LoSpentCum(l_lngLoop), _formatResult)
										_outputRow(4) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.NominalLevel(l_lngLoop), _summaryText)
										_outputRow(5) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.LoSpentPctInc(l_lngLoop), _warningText)
										_outputRow(6) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.LoSpentPctCum(l_lngLoop), _warningText)

									Case 2

										_outputRow(1) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).InfoPropsAct(l_lngLoop), _propsFormat)
										_outputRow(2) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BH.HiSpentInc(l_lngLoop), _formatResult)
										_outputRow(3) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BH.HiSpentCum(l_lngLoop), _formatResult)
										_outputRow(4) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BH.NominalLevel(l_lngLoop), _summaryText)
										_outputRow(5) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BH.HiSpentPctInc(l_lngLoop), _warningText)
										_outputRow(6) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BH.HiSpentPctCum(l_lngLoop), _warningText)

									Case 3

										_outputRow(1) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).InfoPropsAct(l_lngLoop), _propsFormat)
										_outputRow(2) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.TotSpentInc(l_lngLoop), _formatResult)
										_outputRow(3) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.TotSpentCum(l_lngLoop), _formatResult)
										Select Case l_lngLoop
											Case 1
												_outputRow(4) = StringTable.ReadString(947823)
											Case 2
												_outputRow(4) = ""
											Case Else
												_outputRow(4) = ""
										End Select
										_outputRow(5) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.TotSpentPctInc(l_lngLoop), _warningText)
										_outputRow(6) = ListSamples.FormatNumberValue(_looks(rp_lngStudy).BE.TotSpentPctCum(l_lngLoop), _warningText)

								End Select

						End Select

				End Select

				' The count rises for every look, including rows whose value columns were left
				' unset, so on exit it equals _groupCount.
				rp_lngSubReportRows = rp_lngSubReportRows + 1
				' Only cells 0 to 6 of the eleven-slot row are written to the report.
				AutoReportModule.AppendValues(_outputRow(0), 0, _outputRow(1), 0, _outputRow(2), 0, _outputRow(3), 0, _outputRow(4), 0, _outputRow(5), 0, _outputRow(6), 0, _report, "", 0)

			Next

			' The footer appears exactly when at least one row received the suffix above. With
			' rp_lngStudy = 2 and _groupCount = 4 it is written; with rp_lngStudy = 4 it is not.
			If rp_lngStudy < _groupCount Then
				AutoReportModule.AddFooterText(StringTable.ReadString(1122319), 0, _report, 0)
			End If

		Else

			' The message branch writes a title and two lines through the shorter
			' AppendFormattedNumber overload, and it does not touch rp_lngSubReportRows or
			' _outputRow.
			AutoReportModule.SetReportTitleOnly(StringTable.ReadString(794564), 0, _report)
			AutoReportModule.AppendFormattedNumber("", 0, _report, 3)
			AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123280), 0, _report, 3)

		End If

		' This runs after either branch, so the report always ends with the same centred layout
		' and fixed margin and spacing values, whichever content was written.
		AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double,
												 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

	End Sub

End Class
End Namespace
