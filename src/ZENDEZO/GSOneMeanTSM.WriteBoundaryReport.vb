' Writes the boundary table for one analysis look (Research) of a group-sequential design into the
' shared report output _output. With _outputMode 0 it writes a header block whose columns depend
' on _looks(0).GSDesign, then one row per look from 1 to _lookCount. Each row pairs the observed
' statistic of that look with boundary crossing probabilities taken from the boundary sets stored
' on _looks(Research), and ends with a decision label. Any other _outputMode writes only a title
' and a message line. Both paths finish with the same keep-together layout call.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanTSM

	''' <summary>
	''' Research selects the look whose boundary sets, df values and information proportions fill
	''' every row; rows for looks after it show planned boundaries only. ISec is reset here and
	''' counts the rows written, so after a table it equals _lookCount (0 when _lookCount is 0 or
	''' the other output mode runs). GSDesign 2, 5 and 8 overwrite _looks(0).AlternativeHypo with 2,
	''' and that change stays after the call.
	''' </summary>
	Private Sub WriteBoundaryReport(ByVal Research As Integer, ByRef ISec As Integer)

		' Filled by SetTabs or SetNineTabs in the header block and then applied to _output; it is
		' only set when the header runs.
		Dim Ruler As Reporting2.RulerType
		Dim TempStr As String
		' Header flag: 0 until the header block has been written during this call, then 1.
		Dim MInfo As Integer
		Dim PtBnd() As Integer
		Dim BndZ As Double
		Dim XLoop As Integer
		Dim Decision1 As String
		Dim Decision2 As String
		Dim Decision3 As String
		Dim Decision5 As String
		Dim Decision7 As String
		Dim Decision8 As String
		Dim HeaderDone As Integer

		' Mode 0 builds the full table; any other mode takes the short title-and-message path
		' below.
		If _outputMode = 0 Then

			' Both counters start at zero so the header test below passes on the first pass
			' through the loop.
			ISec = 0
			MInfo = 0

			' Sets slot 0 of the cumulative lower spending array for the selected look to zero
			' before any rows are written.
			_looks(Research).BE.LoSpentCum(0) = 0

			PtBnd = New Integer() {0}

			' One table row per look, in look order from 1 to _lookCount; when _lookCount is 0 no
			' header and no rows are written.
			For XLoop = 1 To _lookCount

				' True only on the first pass: MInfo becomes 1 here and ISec is incremented right
				' after, so the header block is written once per call.
				If ISec = 0 Or MInfo = 0 Then
					MInfo = 1
					' Title is the report heading string followed by the look number, for example
					' look 2 gives the heading text and then "2".
					AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) & Research.ToString(), 0, _output)
					' The maximum information value comes from the selected look's own InfoMaxVal
					' entry at index Research, while the alternative text, design mean and NIM
					' come from the design settings held in _looks(0).
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(Research).InfoMaxVal(Research), _maxValFormat), 0, _output, 3)
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _output, 3)
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, _looks(0).Mean2Design.ToString(), 0, _output, 3)
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _looks(0).NIM, 0, _output, 3)
					' Passes the design settings in _looks(0) to the plot layout helper together
					' with _output.
					PlotFrameLayout.AddBindingRules(_looks(0), _output)
					AutoReportModule.AddFooterText(StringTable.ReadString(1120603), 0, _output, 0)
					' Picks the column layout for the table. Cases 1, 2/3, 4, 7, 5/6 and 8/9 must
					' match the row layouts in the second Select Case further down, or the
					' headings and cells will not line up.
					Select Case _looks(0).GSDesign
						Case 1
							' Design 1 uses seven tab stops followed by seven 0/1 flags, one per
							' stop; its rows have five cells.
							AutoReportModule.SetTabs(Ruler, 7, 0.5, 1.8, 2.8, 3.9, 4.3, 6.35, 6.9, 0, 1, 1, 1, 0, 0, 0)
							AutoReportModule.ApplyRulerJustifications(Ruler, _output)
							AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(193437), 0, _output)
							AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(905604), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _output)
						' Designs 2 and 3 use nine tab stops and six-cell rows. Design 2 fixes
						' AlternativeHypo to 2 before any row is built, so every row uses the
						' branch for that value.
						Case 2, 3
							If _looks(0).GSDesign = 2 Then
								_looks(0).AlternativeHypo = 2
							End If
							AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _output)
							AutoReportModule.SetNineTabs(Ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
							AutoReportModule.ApplyRulerJustifications(Ruler, _output)
							AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _output)
						' Design 4 has the same nine-stop layout and six-cell rows as design 7,
						' with different column headings than designs 2 and 3.
						Case 4
							AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _output)
							AutoReportModule.SetNineTabs(Ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
							AutoReportModule.ApplyRulerJustifications(Ruler, _output)
							AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _output)
						' Designs 5 and 6 have nine-cell rows, each carrying four boundary sets;
						' design 5 fixes AlternativeHypo to 2.
						Case 5, 6
							If _looks(0).GSDesign = 5 Then
								_looks(0).AlternativeHypo = 2
							End If
							' The two group headings swap places with the alternative so that each
							' heading sits over the boundary columns that hold the matching side.
							If _looks(0).AlternativeHypo = 2 Then
								AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, _output)
							Else
								AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, _output)
							End If
							' Second heading row that spans the groups; the empty strings keep the
							' later headings aligned under their tab stops.
							AutoReportModule.Invoke("", 0, StringTable.ReadString(301191), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, _output)
							' Nine stops closer together than in the six-cell layouts, so that
							' nine columns fit.
							AutoReportModule.SetNineTabs(Ruler, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
							AutoReportModule.ApplyRulerJustifications(Ruler, _output)
							' InvokeWithArguments takes the nine column headings needed here,
							' where the six-cell layouts use Invoke.
							AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _output)
						Case 7
							AutoReportModule.Invoke("", 0, StringTable.ReadString(1119338), 0, StringTable.ReadString(1119351), 0, "", 0, StringTable.ReadString(193437), 0, _output)
							AutoReportModule.SetNineTabs(Ruler, 9, 0.5, 1.7, 2.7, 3.6, 4.7, 5.1, 6.15, 6.35, 7, 0, 1, 1, 1, 1, 0, 0, 0, 0)
							AutoReportModule.ApplyRulerJustifications(Ruler, _output)
							AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(184868), 0, StringTable.ReadString(184912), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _output)
						' Designs 8 and 9 write the same header as designs 5 and 6; design 8 fixes
						' AlternativeHypo to 2.
						Case 8, 9
							If _looks(0).GSDesign = 8 Then
								_looks(0).AlternativeHypo = 2
							End If
							If _looks(0).AlternativeHypo = 2 Then
								AutoReportModule.Invoke("", 0, StringTable.ReadString(1120710), 0, "", 0, "", 0, StringTable.ReadString(1120747), 0, _output)
							Else
								AutoReportModule.Invoke("", 0, StringTable.ReadString(1120747), 0, "", 0, "", 0, StringTable.ReadString(1120710), 0, _output)
							End If
							AutoReportModule.Invoke("", 0, StringTable.ReadString(301191), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(585205), 0, StringTable.ReadString(1120784), 0, "", 0, StringTable.ReadString(193437), 0, _output)
							AutoReportModule.SetNineTabs(Ruler, 9, 0.5, 1.5, 2.3, 3.1, 3.8, 4.6, 5.4, 6.25, 6.4, 0, 1, 1, 1, 1, 1, 1, 1, 0)
							AutoReportModule.ApplyRulerJustifications(Ruler, _output)
							AutoReportModule.InvokeWithArguments(StringTable.ReadString(193426), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119388), 0, StringTable.ReadString(1119569), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1119409), 0, StringTable.ReadString(1119590), 0, StringTable.ReadString(230634), 0, StringTable.ReadString(831137), 0, _output)
					End Select
				End If

				' Counts rows written; the caller reads this count back through ByRef.
				ISec = ISec + 1

				' Only the last row gets the marker prefix, and only when the selected look is the
				' final one and all stages are complete. Example: _lookCount 3, _completedStages
				' 3, Research 3 marks row 3; with _completedStages 2 no row is marked.
				If Research = _lookCount And XLoop = _lookCount And _lookCount = _completedStages Then
					TempStr = StringTable.ReadString(195739)
				Else
					TempStr = ""
				End If

				' Each row starts from a new 21-slot buffer. Cells a branch skips, such as the
				' p-value when the selected look's Z is the -1.7E+308 sentinel, stay Nothing and
				' do not carry the previous row's text.
				ReDim _rowBuffer(20)

				' Row layout per design. It mirrors the header Select above and puts a cell count
				' of five, six or nine into AppendValues.
				Select Case _looks(0).GSDesign
					Case 1
						' Boundary sets, df and InfoPropsAct are read from the selected look and
						' indexed by the row's look number. The observed Z is read from
						' _looks(XLoop) itself.
						With _looks(Research)
							_rowBuffer(0) = XLoop.ToString()
							If _looks(0).AlternativeHypo = 2 Then
								' The p-value cell is filled only when the selected look has a Z.
								' If that look holds the -1.7E+308 sentinel, the cell stays unset
								' for every row.
								If .Z <> -1.7E+308 Then
									' A row whose own Z is the sentinel shows the sentinel through
									' the FootnoteText format in place of a probability.
									If _looks(XLoop).Z = -1.7E+308 Then
										_rowBuffer(1) = ListSamples.FormatNumberValue(_looks(XLoop).Z, FootnoteText)
									Else
										' Upper-tail p-value from a t distribution with the
										' selected look's df for this row. Example: a t value
										' whose CDF is 0.98 gives 0.02.
										_rowBuffer(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.StudentTCdf(_looks(XLoop).Z, .df(XLoop)), ConclusionText)
									End If
								End If
								' Upper boundary from the BE set, shown as the normal upper-tail
								' probability.
								BndZ = .BE.HiBndZ(XLoop)
								' A boundary stored as either +MissingValue or -MissingValue is
								' written as the -1.7E+308 sentinel through the AxisYLabel format,
								' not as a probability.
								If BndZ = MissingValue Or BndZ = -MissingValue Then
									_rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, AxisYLabel)
								Else
									' Upper-tail normal probability of the boundary. Example: BndZ
									' 1.96 gives 1 - 0.975 = 0.025.
									_rowBuffer(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BndZ), ConclusionText)
								End If
							Else
								If .Z <> -1.7E+308 Then
									If _looks(XLoop).Z = -1.7E+308 Then
										_rowBuffer(1) = ListSamples.FormatNumberValue(_looks(XLoop).Z, FootnoteText)
									Else
										' For the other alternative the p-value is the lower tail,
										' StudentTCdf itself with no complement.
										_rowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.StudentTCdf(_looks(XLoop).Z, .df(XLoop)), ConclusionText)
									End If
								End If
								' Lower boundary from BE for the lower-tail alternative.
								BndZ = .BE.LoBndZ(XLoop)
								If BndZ = MissingValue Or BndZ = -MissingValue Then
									_rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, AxisYLabel)
								Else
									' Lower-tail normal probability. Example: BndZ -1.96 gives
									' 0.025.
									_rowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BndZ), ConclusionText)
								End If
							End If
							' Information proportion for the look, with the final-look marker in
							' front when TempStr is set.
							_rowBuffer(3) = TempStr & ListSamples.FormatNumberValue(.InfoPropsAct(XLoop), _propsActFormat)
							' Starts from the default label. It is cleared when the row's Z is the
							' sentinel and replaced only when Z is past the boundary.
							Decision1 = StringTable.ReadString(1119611)
							If _looks(XLoop).Z = -1.7E+308 Then
								Decision1 = ""
							ElseIf _looks(0).AlternativeHypo = 2 Then
								' The normal-scale boundary goes through ConvertZtoT with this
								' look's df before it is compared with Z, which is on the t scale.
								' Ties do not count as crossing, because the comparison is strict.
								If _looks(XLoop).Z > ConvertZtoT(.BE.HiBndZ(XLoop), .df(XLoop)) Then
									Decision1 = StringTable.ReadString(1119628)
								End If
							ElseIf _looks(XLoop).Z < ConvertZtoT(.BE.LoBndZ(XLoop), .df(XLoop)) Then
								Decision1 = StringTable.ReadString(1119628)
							End If
							_rowBuffer(4) = Decision1
							' Looks after the selected one have no result yet. Their p-value and
							' decision cells are blanked, while boundaries and information stay in
							' the row. Example: Research 2 with four looks blanks these cells in
							' rows 3 and 4.
							If Research < XLoop Then
								_rowBuffer(1) = ""
								_rowBuffer(4) = ""
							End If
							' Five cells go out here, matching the seven-stop ruler set in the
							' header.
							AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _output, "", 0)
						End With
					' Designs 2 and 3 carry two boundary sets per row, BE and BH, on opposite
					' sides.
					Case 2, 3
						With _looks(Research)
							_rowBuffer(0) = XLoop.ToString()
							' Design 2 forces AlternativeHypo to 2 again for each row, so the
							' branch below matches the one the header used.
							If _looks(0).GSDesign = 2 Then
								_looks(0).AlternativeHypo = 2
							End If
							If .Z <> -1.7E+308 Then
								If _looks(XLoop).Z = -1.7E+308 Then
									_rowBuffer(1) = ListSamples.FormatNumberValue(_looks(XLoop).Z, FootnoteText)
								Else
									' The p-value here uses the absolute Z and the upper tail for
									' both alternatives. Example: Z -2.1 and Z 2.1 give the same
									' value.
									_rowBuffer(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.StudentTCdf(Math.Abs(_looks(XLoop).Z), .df(XLoop)), ConclusionText)
								End If
							End If
							' For alternative 2, BE is read as the upper bound and BH as the lower
							' bound. The else branch swaps the sides.
							If _looks(0).AlternativeHypo = 2 Then
								BndZ = .BE.HiBndZ(XLoop)
								If BndZ = MissingValue Or BndZ = -MissingValue Then
									_rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, AxisYLabel)
								Else
									_rowBuffer(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BndZ), ConclusionText)
								End If
								' BH lower boundary, shown as its lower-tail normal probability.
								BndZ = .BH.LoBndZ(XLoop)
								If BndZ = MissingValue Or BndZ = -MissingValue Then
									_rowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, AxisYLabel)
								Else
									_rowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BndZ), ConclusionText)
								End If
							Else
								BndZ = .BE.LoBndZ(XLoop)
								If BndZ = MissingValue Or BndZ = -MissingValue Then
									_rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, AxisYLabel)
								Else
									_rowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BndZ), ConclusionText)
								End If
								' For the other alternative BH gives the upper bound, shown as an
								' upper-tail probability.
								BndZ = .BH.HiBndZ(XLoop)
								If BndZ = MissingValue Or BndZ = -MissingValue Then
									_rowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, AxisYLabel)
								Else
									_rowBuffer(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BndZ), ConclusionText)
								End If
							End If
							' In the six-cell layout the information cell shifts to slot 4,
							' because slot 3 holds the second boundary.
							_rowBuffer(4) = TempStr & ListSamples.FormatNumberValue(.InfoPropsAct(XLoop), _propsActFormat)
							Decision2 = StringTable.ReadString(1119611)
							If _looks(XLoop).Z = -1.7E+308 Then
								Decision2 = ""
							ElseIf _looks(0).AlternativeHypo = 2 Then
								If _looks(XLoop).Z > ConvertZtoT(.BE.HiBndZ(XLoop), .df(XLoop)) Then
									Decision2 = StringTable.ReadString(1119679)
								ElseIf _looks(XLoop).Z < ConvertZtoT(.BH.LoBndZ(XLoop), .df(XLoop)) Then
									Decision2 = StringTable.ReadString(1119716)
								End If
							ElseIf _looks(XLoop).Z < ConvertZtoT(.BE.LoBndZ(XLoop), .df(XLoop)) Then
								Decision2 = StringTable.ReadString(1119679)
							ElseIf _looks(XLoop).Z > ConvertZtoT(.BH.HiBndZ(XLoop), .df(XLoop)) Then
								Decision2 = StringTable.ReadString(1119716)
							End If
							_rowBuffer(5) = Decision2
							' Here the p-value and decision slots are 1 and 5.
							If Research < XLoop Then
								_rowBuffer(1) = ""
								_rowBuffer(5) = ""
							End If
							AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _output, "", 0)
						End With
					' Design 4 reads the BE and BFE sets. Unlike designs 2 and 3, its p-value is
					' one-sided and uses the signed Z.
					Case 4
						With _looks(Research)
							_rowBuffer(0) = XLoop.ToString()
							If _looks(0).AlternativeHypo = 2 Then
								If .Z <> -1.7E+308 Then
									If _looks(XLoop).Z = -1.7E+308 Then
										_rowBuffer(1) = ListSamples.FormatNumberValue(_looks(XLoop).Z, FootnoteText)
									Else
										_rowBuffer(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.StudentTCdf(_looks(XLoop).Z, .df(XLoop)), ConclusionText)
									End If
								End If
								BndZ = .BE.HiBndZ(XLoop)
								If BndZ = MissingValue Or BndZ = -MissingValue Then
									_rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, AxisYLabel)
								Else
									_rowBuffer(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BndZ), ConclusionText)
								End If
								' BFE lower boundary for alternative 2, shown with the upper-tail
								' complement just like the BE upper boundary.
								BndZ = .BFE.LoBndZ(XLoop)
								If BndZ = MissingValue Or BndZ = -MissingValue Then
									_rowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, AxisYLabel)
								Else
									_rowBuffer(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BndZ), ConclusionText)
								End If
							Else
								If .Z <> -1.7E+308 Then
									If _looks(XLoop).Z = -1.7E+308 Then
										_rowBuffer(1) = ListSamples.FormatNumberValue(_looks(XLoop).Z, FootnoteText)
									Else
										_rowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.StudentTCdf(_looks(XLoop).Z, .df(XLoop)), ConclusionText)
									End If
								End If
								BndZ = .BE.LoBndZ(XLoop)
								If BndZ = MissingValue Or BndZ = -MissingValue Then
									_rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, AxisYLabel)
								Else
									_rowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BndZ), ConclusionText)
								End If
								' For the other alternative the BFE upper boundary is shown as a
								' lower-tail probability, the same form as BE here.
								BndZ = .BFE.HiBndZ(XLoop)
								If BndZ = MissingValue Or BndZ = -MissingValue Then
									_rowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, AxisYLabel)
								Else
									_rowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BndZ), ConclusionText)
								End If
							End If
							_rowBuffer(4) = TempStr & ListSamples.FormatNumberValue(.InfoPropsAct(XLoop), _propsActFormat)
							Decision3 = StringTable.ReadString(1119611)
							If _looks(XLoop).Z = -1.7E+308 Then
								Decision3 = ""
							ElseIf _looks(0).AlternativeHypo = 2 Then
								' The decision labels for BE and BFE crossings differ from those
								' used for designs 2 and 3.
								If _looks(XLoop).Z > ConvertZtoT(.BE.HiBndZ(XLoop), .df(XLoop)) Then
									Decision3 = StringTable.ReadString(1119753)
								ElseIf _looks(XLoop).Z < ConvertZtoT(.BFE.LoBndZ(XLoop), .df(XLoop)) Then
									Decision3 = StringTable.ReadString(1119786)
								End If
							ElseIf _looks(XLoop).Z < ConvertZtoT(.BE.LoBndZ(XLoop), .df(XLoop)) Then
								Decision3 = StringTable.ReadString(1119753)
							ElseIf _looks(XLoop).Z > ConvertZtoT(.BFE.HiBndZ(XLoop), .df(XLoop)) Then
								Decision3 = StringTable.ReadString(1119786)
							End If
							_rowBuffer(5) = Decision3
							If Research < XLoop Then
								_rowBuffer(1) = ""
								_rowBuffer(5) = ""
							End If
							AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _output, "", 0)
						End With
					' Designs 5 and 6 read four boundary sets, BE, BFE, BH and BFH, together with
					' two p-value style columns, filling slots 1 to 8.
					Case 5, 6
						With _looks(Research)
							_rowBuffer(0) = XLoop.ToString()
							If _looks(0).GSDesign = 5 Then
								_looks(0).AlternativeHypo = 2
							End If
							If _looks(0).AlternativeHypo = 2 Then
								If .Z <> -1.7E+308 Then
									If _looks(XLoop).Z = -1.7E+308 Then
										_rowBuffer(1) = ListSamples.FormatNumberValue(_looks(XLoop).Z, FootnoteText)
									Else
										' The first p-value uses the t distribution on the
										' absolute Z.
										_rowBuffer(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.StudentTCdf(Math.Abs(_looks(XLoop).Z), .df(XLoop)), ConclusionText)
									End If
								End If
								BndZ = .BE.HiBndZ(XLoop)
								If BndZ = MissingValue Or BndZ = -MissingValue Then
									_rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, AxisYLabel)
								Else
									_rowBuffer(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BndZ), ConclusionText)
								End If
								BndZ = .BFE.LoBndZ(XLoop)
								If BndZ = MissingValue Or BndZ = -MissingValue Then
									_rowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, AxisYLabel)
								Else
									_rowBuffer(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BndZ), ConclusionText)
								End If
								' The second statistic column uses the standard normal on the
								' absolute Z. For alternative 2 it shows the CDF itself, for
								' example |Z| 1.5 gives about 0.933.
								If .Z <> -1.7E+308 Then
									If _looks(XLoop).Z = -1.7E+308 Then
										_rowBuffer(4) = ListSamples.FormatNumberValue(_looks(XLoop).Z, FootnoteText)
									Else
										_rowBuffer(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(XLoop).Z)), ConclusionText)
									End If
								End If
								' Slots 5 and 6 hold the BH and BFH bounds, the second boundary
								' pair after BE and BFE in slots 2 and 3.
								BndZ = .BH.LoBndZ(XLoop)
								If BndZ = MissingValue Or BndZ = -MissingValue Then
									_rowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, AxisYLabel)
								Else
									_rowBuffer(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BndZ), ConclusionText)
								End If
								BndZ = .BFH.HiBndZ(XLoop)
								If BndZ = MissingValue Or BndZ = -MissingValue Then
									_rowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, AxisYLabel)
								Else
									_rowBuffer(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BndZ), ConclusionText)
								End If
							Else
								If .Z <> -1.7E+308 Then
									If _looks(XLoop).Z = -1.7E+308 Then
										_rowBuffer(1) = ListSamples.FormatNumberValue(_looks(XLoop).Z, FootnoteText)
									Else
										_rowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.StudentTCdf(Math.Abs(_looks(XLoop).Z), .df(XLoop)), ConclusionText)
									End If
								End If
								BndZ = .BE.LoBndZ(XLoop)
								If BndZ = MissingValue Or BndZ = -MissingValue Then
									_rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, AxisYLabel)
								Else
									_rowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BndZ), ConclusionText)
								End If
								BndZ = .BFE.HiBndZ(XLoop)
								If BndZ = MissingValue Or BndZ = -MissingValue Then
									_rowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, AxisYLabel)
								Else
									_rowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BndZ), ConclusionText)
								End If
								If .Z <> -1.7E+308 Then
									If _looks(XLoop).Z = -1.7E+308 Then
										_rowBuffer(4) = ListSamples.FormatNumberValue(_looks(XLoop).Z, FootnoteText)
									Else
										' For the other alternative the normal column shows the
										' upper tail instead. Example: |Z| 1.5 gives about 0.067.
										_rowBuffer(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(XLoop).Z)), ConclusionText)
									End If
								End If
								BndZ = .BH.HiBndZ(XLoop)
								If BndZ = MissingValue Or BndZ = -MissingValue Then
									_rowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, AxisYLabel)
								Else
									_rowBuffer(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BndZ), ConclusionText)
								End If
								BndZ = .BFH.LoBndZ(XLoop)
								If BndZ = MissingValue Or BndZ = -MissingValue Then
									_rowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, AxisYLabel)
								Else
									_rowBuffer(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BndZ), ConclusionText)
								End If
							End If
							' The information cell moves to slot 7 in the nine-cell layout.
							_rowBuffer(7) = TempStr & ListSamples.FormatNumberValue(.InfoPropsAct(XLoop), _propsActFormat)
							Decision5 = StringTable.ReadString(1119611)
							If _looks(XLoop).Z = -1.7E+308 Then
								Decision5 = ""
							ElseIf _looks(0).AlternativeHypo = 2 Then
								' Past the BFH upper bound, the label then depends on also being
								' past the BE upper bound or below the BFE lower bound. If neither
								' holds, only the BFH crossing is reported.
								If _looks(XLoop).Z > ConvertZtoT(.BFH.HiBndZ(XLoop), .df(XLoop)) Then
									If _looks(XLoop).Z > ConvertZtoT(.BE.HiBndZ(XLoop), .df(XLoop)) Then
										Decision5 = StringTable.ReadString(1119819)
									ElseIf _looks(XLoop).Z < ConvertZtoT(.BFE.LoBndZ(XLoop), .df(XLoop)) Then
										Decision5 = StringTable.ReadString(1119866)
									Else
										Decision5 = StringTable.ReadString(1119913)
									End If
								ElseIf _looks(XLoop).Z < ConvertZtoT(.BFE.LoBndZ(XLoop), .df(XLoop)) Then
									If _looks(XLoop).Z < ConvertZtoT(.BH.LoBndZ(XLoop), .df(XLoop)) Then
										Decision5 = StringTable.ReadString(1119950)
									Else
										Decision5 = StringTable.ReadString(1119997)
									End If
								ElseIf _looks(XLoop).Z < ConvertZtoT(.BH.LoBndZ(XLoop), .df(XLoop)) Then
									Decision5 = StringTable.ReadString(1119716)
								ElseIf _looks(XLoop).Z > ConvertZtoT(.BE.HiBndZ(XLoop), .df(XLoop)) Then
									Decision5 = StringTable.ReadString(1119679)
								End If
							ElseIf _looks(XLoop).Z < ConvertZtoT(.BFH.LoBndZ(XLoop), .df(XLoop)) Then
								If _looks(XLoop).Z < ConvertZtoT(.BE.LoBndZ(XLoop), .df(XLoop)) Then
									Decision5 = StringTable.ReadString(1119819)
								ElseIf _looks(XLoop).Z > ConvertZtoT(.BFE.HiBndZ(XLoop), .df(XLoop)) Then
									Decision5 = StringTable.ReadString(1119866)
								Else
									Decision5 = StringTable.ReadString(1119913)
								End If
							ElseIf _looks(XLoop).Z > ConvertZtoT(.BFE.HiBndZ(XLoop), .df(XLoop)) Then
								If _looks(XLoop).Z > ConvertZtoT(.BH.HiBndZ(XLoop), .df(XLoop)) Then
									Decision5 = StringTable.ReadString(1119950)
								Else
									Decision5 = StringTable.ReadString(1119997)
								End If
							ElseIf _looks(XLoop).Z > ConvertZtoT(.BH.HiBndZ(XLoop), .df(XLoop)) Then
								Decision5 = StringTable.ReadString(1119716)
							ElseIf _looks(XLoop).Z < ConvertZtoT(.BE.LoBndZ(XLoop), .df(XLoop)) Then
								Decision5 = StringTable.ReadString(1119679)
							End If
							_rowBuffer(8) = Decision5
							' Future looks blank the p-value slot, the normal statistic slot and
							' the decision slot, and keep all four boundaries.
							If Research < XLoop Then
								_rowBuffer(1) = ""
								_rowBuffer(4) = ""
								_rowBuffer(8) = ""
							End If
							' Nine cells go out here, matching the nine-stop ruler set in the
							' header for this design.
							AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _rowBuffer(7), 0, _rowBuffer(8), 0, _output, "", 0)
						End With
					' Design 7 builds its rows the same way design 4 does.
					Case 7
						With _looks(Research)
							_rowBuffer(0) = XLoop.ToString()
							If _looks(0).AlternativeHypo = 2 Then
								If .Z <> -1.7E+308 Then
									If _looks(XLoop).Z = -1.7E+308 Then
										_rowBuffer(1) = ListSamples.FormatNumberValue(_looks(XLoop).Z, FootnoteText)
									Else
										_rowBuffer(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.StudentTCdf(_looks(XLoop).Z, .df(XLoop)), ConclusionText)
									End If
								End If
								BndZ = .BE.HiBndZ(XLoop)
								If BndZ = MissingValue Or BndZ = -MissingValue Then
									_rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, AxisYLabel)
								Else
									_rowBuffer(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BndZ), ConclusionText)
								End If
								BndZ = .BFE.LoBndZ(XLoop)
								If BndZ = MissingValue Or BndZ = -MissingValue Then
									_rowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, AxisYLabel)
								Else
									_rowBuffer(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BndZ), ConclusionText)
								End If
							Else
								If .Z <> -1.7E+308 Then
									If _looks(XLoop).Z = -1.7E+308 Then
										_rowBuffer(1) = ListSamples.FormatNumberValue(_looks(XLoop).Z, FootnoteText)
									Else
										_rowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.StudentTCdf(_looks(XLoop).Z, .df(XLoop)), ConclusionText)
									End If
								End If
								BndZ = .BE.LoBndZ(XLoop)
								If BndZ = MissingValue Or BndZ = -MissingValue Then
									_rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, AxisYLabel)
								Else
									_rowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BndZ), ConclusionText)
								End If
								BndZ = .BFE.HiBndZ(XLoop)
								If BndZ = MissingValue Or BndZ = -MissingValue Then
									_rowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, AxisYLabel)
								Else
									_rowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BndZ), ConclusionText)
								End If
							End If
							_rowBuffer(4) = TempStr & ListSamples.FormatNumberValue(.InfoPropsAct(XLoop), _propsActFormat)
							Decision7 = StringTable.ReadString(1119611)
							If _looks(XLoop).Z = -1.7E+308 Then
								Decision7 = ""
							ElseIf _looks(0).AlternativeHypo = 2 Then
								If _looks(XLoop).Z > ConvertZtoT(.BE.HiBndZ(XLoop), .df(XLoop)) Then
									Decision7 = StringTable.ReadString(1119753)
								ElseIf _looks(XLoop).Z < ConvertZtoT(.BFE.LoBndZ(XLoop), .df(XLoop)) Then
									Decision7 = StringTable.ReadString(1119786)
								End If
							ElseIf _looks(XLoop).Z < ConvertZtoT(.BE.LoBndZ(XLoop), .df(XLoop)) Then
								Decision7 = StringTable.ReadString(1119753)
							ElseIf _looks(XLoop).Z > ConvertZtoT(.BFE.HiBndZ(XLoop), .df(XLoop)) Then
								Decision7 = StringTable.ReadString(1119786)
							End If
							_rowBuffer(5) = Decision7
							If Research < XLoop Then
								_rowBuffer(1) = ""
								_rowBuffer(5) = ""
							End If
							AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _output, "", 0)
						End With
					' Designs 8 and 9 build their rows the same way designs 5 and 6 do, with
					' design 8 forcing AlternativeHypo to 2.
					Case 8, 9
						With _looks(Research)
							_rowBuffer(0) = XLoop.ToString()
							If _looks(0).GSDesign = 8 Then
								_looks(0).AlternativeHypo = 2
							End If
							If _looks(0).AlternativeHypo = 2 Then
								If .Z <> -1.7E+308 Then
									If _looks(XLoop).Z = -1.7E+308 Then
										_rowBuffer(1) = ListSamples.FormatNumberValue(_looks(XLoop).Z, FootnoteText)
									Else
										_rowBuffer(1) = ListSamples.FormatNumberValue(1 - DistributionFunctions.StudentTCdf(Math.Abs(_looks(XLoop).Z), .df(XLoop)), ConclusionText)
									End If
								End If
								BndZ = .BE.HiBndZ(XLoop)
								If BndZ = MissingValue Or BndZ = -MissingValue Then
									_rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, AxisYLabel)
								Else
									_rowBuffer(2) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BndZ), ConclusionText)
								End If
								BndZ = .BFE.LoBndZ(XLoop)
								If BndZ = MissingValue Or BndZ = -MissingValue Then
									_rowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, AxisYLabel)
								Else
									_rowBuffer(3) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BndZ), ConclusionText)
								End If
								If .Z <> -1.7E+308 Then
									If _looks(XLoop).Z = -1.7E+308 Then
										_rowBuffer(4) = ListSamples.FormatNumberValue(_looks(XLoop).Z, FootnoteText)
									Else
										_rowBuffer(4) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(Math.Abs(_looks(XLoop).Z)), ConclusionText)
									End If
								End If
								BndZ = .BH.LoBndZ(XLoop)
								If BndZ = MissingValue Or BndZ = -MissingValue Then
									_rowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, AxisYLabel)
								Else
									_rowBuffer(5) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BndZ), ConclusionText)
								End If
								BndZ = .BFH.HiBndZ(XLoop)
								If BndZ = MissingValue Or BndZ = -MissingValue Then
									_rowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, AxisYLabel)
								Else
									_rowBuffer(6) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BndZ), ConclusionText)
								End If
							Else
								If .Z <> -1.7E+308 Then
									If _looks(XLoop).Z = -1.7E+308 Then
										_rowBuffer(1) = ListSamples.FormatNumberValue(_looks(XLoop).Z, FootnoteText)
									Else
										_rowBuffer(1) = ListSamples.FormatNumberValue(DistributionFunctions.StudentTCdf(Math.Abs(_looks(XLoop).Z), .df(XLoop)), ConclusionText)
									End If
								End If
								BndZ = .BE.LoBndZ(XLoop)
								If BndZ = MissingValue Or BndZ = -MissingValue Then
									_rowBuffer(2) = ListSamples.FormatNumberValue(-1.7E+308, AxisYLabel)
								Else
									_rowBuffer(2) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BndZ), ConclusionText)
								End If
								BndZ = .BFE.HiBndZ(XLoop)
								If BndZ = MissingValue Or BndZ = -MissingValue Then
									_rowBuffer(3) = ListSamples.FormatNumberValue(-1.7E+308, AxisYLabel)
								Else
									_rowBuffer(3) = ListSamples.FormatNumberValue(DistributionFunctions.NormalCdf(BndZ), ConclusionText)
								End If
								If .Z <> -1.7E+308 Then
									If _looks(XLoop).Z = -1.7E+308 Then
										_rowBuffer(4) = ListSamples.FormatNumberValue(_looks(XLoop).Z, FootnoteText)
									Else
										_rowBuffer(4) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(Math.Abs(_looks(XLoop).Z)), ConclusionText)
									End If
								End If
								BndZ = .BH.HiBndZ(XLoop)
								If BndZ = MissingValue Or BndZ = -MissingValue Then
									_rowBuffer(5) = ListSamples.FormatNumberValue(-1.7E+308, AxisYLabel)
								Else
									_rowBuffer(5) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BndZ), ConclusionText)
								End If
								BndZ = .BFH.LoBndZ(XLoop)
								If BndZ = MissingValue Or BndZ = -MissingValue Then
									_rowBuffer(6) = ListSamples.FormatNumberValue(-1.7E+308, AxisYLabel)
								Else
									_rowBuffer(6) = ListSamples.FormatNumberValue(1 - DistributionFunctions.NormalCdf(BndZ), ConclusionText)
								End If
							End If
							_rowBuffer(7) = TempStr & ListSamples.FormatNumberValue(.InfoPropsAct(XLoop), _propsActFormat)
							' The decision logic matches design 5, so changes to one should be
							' made in both.
							Decision8 = StringTable.ReadString(1119611)
							If _looks(XLoop).Z = -1.7E+308 Then
								Decision8 = ""
							ElseIf _looks(0).AlternativeHypo = 2 Then
								If _looks(XLoop).Z > ConvertZtoT(.BFH.HiBndZ(XLoop), .df(XLoop)) Then
									If _looks(XLoop).Z > ConvertZtoT(.BE.HiBndZ(XLoop), .df(XLoop)) Then
										Decision8 = StringTable.ReadString(1119819)
									ElseIf _looks(XLoop).Z < ConvertZtoT(.BFE.LoBndZ(XLoop), .df(XLoop)) Then
										Decision8 = StringTable.ReadString(1119866)
									Else
										Decision8 = StringTable.ReadString(1119913)
									End If
								ElseIf _looks(XLoop).Z < ConvertZtoT(.BFE.LoBndZ(XLoop), .df(XLoop)) Then
									If _looks(XLoop).Z < ConvertZtoT(.BH.LoBndZ(XLoop), .df(XLoop)) Then
										Decision8 = StringTable.ReadString(1119950)
									Else
										Decision8 = StringTable.ReadString(1119997)
									End If
								ElseIf _looks(XLoop).Z < ConvertZtoT(.BH.LoBndZ(XLoop), .df(XLoop)) Then
									Decision8 = StringTable.ReadString(1119716)
								ElseIf _looks(XLoop).Z > ConvertZtoT(.BE.HiBndZ(XLoop), .df(XLoop)) Then
									Decision8 = StringTable.ReadString(1119679)
								End If
							ElseIf _looks(XLoop).Z < ConvertZtoT(.BFH.LoBndZ(XLoop), .df(XLoop)) Then
								If _looks(XLoop).Z < ConvertZtoT(.BE.LoBndZ(XLoop), .df(XLoop)) Then
									Decision8 = StringTable.ReadString(1119819)
								ElseIf _looks(XLoop).Z > ConvertZtoT(.BFE.HiBndZ(XLoop), .df(XLoop)) Then
									Decision8 = StringTable.ReadString(1119866)
								Else
									Decision8 = StringTable.ReadString(1119913)
								End If
							ElseIf _looks(XLoop).Z > ConvertZtoT(.BFE.HiBndZ(XLoop), .df(XLoop)) Then
								If _looks(XLoop).Z > ConvertZtoT(.BH.HiBndZ(XLoop), .df(XLoop)) Then
									Decision8 = StringTable.ReadString(1119950)
								Else
									Decision8 = StringTable.ReadString(1119997)
								End If
							ElseIf _looks(XLoop).Z > ConvertZtoT(.BH.HiBndZ(XLoop), .df(XLoop)) Then
								Decision8 = StringTable.ReadString(1119716)
							ElseIf _looks(XLoop).Z < ConvertZtoT(.BE.LoBndZ(XLoop), .df(XLoop)) Then
								Decision8 = StringTable.ReadString(1119679)
							End If
							_rowBuffer(8) = Decision8
							If Research < XLoop Then
								_rowBuffer(1) = ""
								_rowBuffer(4) = ""
								_rowBuffer(8) = ""
							End If
							AutoReportModule.AppendValues(_rowBuffer(0), 0, _rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _rowBuffer(7), 0, _rowBuffer(8), 0, _output, "", 0)
						End With
				End Select

			Next

			' The summary footer is written only when the selected look is the last one and every
			' stage is complete, the same test used for the row marker without the row check.
			If Research = _lookCount And _lookCount = _completedStages Then
				' Ratio of the last look's information to the design information at the same index
				' in _looks(0). Example: 95 over 100 is written as 0.95 with _propsActFormat,
				' between the two footer strings.
				AutoReportModule.AddFooterText(StringTable.ReadString(1120034) & ListSamples.FormatNumberValue(_looks(_lookCount).InfoVal(_lookCount) / _looks(0).InfoVal(_lookCount), _propsActFormat) & StringTable.ReadString(201514), 0, _output, 0)
			End If

		Else
			' In this mode only a title, a blank line and a message are written, and ISec is
			' returned as 0.
			HeaderDone = 0
			ISec = 0
			HeaderDone = 1
			AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120536) & Research.ToString(), 0, _output)
			' Empty text gives a spacer line before the message.
			AutoReportModule.AppendFormattedNumber("", 0, _output, 3)
			AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1120835), 0, _output, 3)
		End If

		' This runs after both branches. It applies the same block layout and margin values to
		' _output whichever output mode was used.
		AutoReportModule.ApplyKeepTogetherLayout(_output, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub

End Class
End Namespace
