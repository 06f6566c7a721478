' Writes one look's table of stage rows to Output, or a short notice instead when _compactOutput
' is nonzero. In the full form it writes one heading block: a title, a line for _accumulator, the
' names of the looks(0) BE and/or BH sides, and up to four header rows. It then writes one row per
' stage from 1 to _stageCount, with values taken from the Who entry of _looks. _looks(0).GSDesign,
' that entry's BE.TestDirection and the TestDirect argument together pick which spent series (Lo,
' Hi or Tot, from BE or BH) fills the row. Both forms end by applying the same keep-together
' layout to Output.
Imports RENLEVO
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePropNI
	''' <summary>
	''' TestDirect chooses the title, the name lines and, for some designs, the column source;
	''' values outside 0 to 3 get no title or name lines. Row is reset and then counts the stage
	''' rows written, so the caller gets that count back, or an unchanged Row in compact mode.
	''' </summary>
	Private Sub WriteDesignRows(ByVal TestDirect As Integer, ByVal Who As Integer, ByRef Row As Integer)
		Dim WhichTime As Integer
		Dim W As Integer
		Dim SigHeader() As String
		Dim Header2() As String
		Dim Header1() As String
		Dim Header0() As String

		' The zero value selects the full table and any other value selects the short notice; both
		' paths reach the layout call at the end.
		If _compactOutput = 0 Then
			WhichTime = 0
			' Row and WhichTime both start at zero so that the heading test inside the loop holds
			' on the first stage.
			Row = 0
			' This writes to shared state on the Who entry and outlasts the call; the loop below
			' reads the series only from index 1 upward.
			_looks(Who).BE.LoSpentCum(0) = 0
			' If _stageCount is zero or less, the loop body never runs, so no heading or rows are
			' written and Row stays 0. The footer test below can still fire if Who is negative.
			For W = 1 To _stageCount
				' This holds only when W = 1. After that, WhichTime is 1 and Row is at least 1, so
				' the heading appears once per call. For example, with _stageCount = 3 the heading
				' comes before stage 1 and rows 1, 2 and 3 follow with no repeat.
				If Row = 0 Or WhichTime = 0 Then
					WhichTime = 1
					' Each test type has its own title string, and the Who number is appended to
					' it.
					Select Case TestDirect
						Case 0
							Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122618) & Who.ToString, 0, Output)
						Case 1
							Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122667) & Who.ToString, 0, Output)
						Case 2
							Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122764) & Who.ToString, 0, Output)
						Case 3
							Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122861) & Who.ToString, 0, Output)
					End Select

					' The _accumulator line is written for every TestDirect, including values that
					' got no title.
					Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1122968), 0, ListSamples.FormatNumberValue(_accumulator, _accumulatorFormat), 0, Output, 3)

					' The name lines always come from the first look, not the Who one. Types 0 and
					' 1 show the BE side under different labels, type 2 shows BH, and type 3 shows
					' both BE and BH.
					Select Case TestDirect
						Case 0
							Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123019), 0, _looks(0).BE.Name, 0, Output, 3)
						Case 1
							Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, Output, 3)
						Case 2
							Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, Output, 3)
						Case 3
							Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, Output, 3)

							Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, Output, 3)
					End Select

					' Each header array has thirteen entries, but only indices 0 to 6 are passed
					' on, matching the seven row cells.
					Header0 = New String() {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122165), StringTable.ReadString(294841), StringTable.ReadString(941689), "", "", "", "", "", ""}
					Header1 = New String() {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122186), StringTable.ReadString(1123190), StringTable.ReadString(1123213), "", "", "", "", "", ""}
					Header2 = New String() {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193460), StringTable.ReadString(1123213), StringTable.ReadString(1122228), StringTable.ReadString(193460), StringTable.ReadString(1123190), "", "", "", "", "", ""}
					SigHeader = New String() {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1123236), StringTable.ReadString(193460), StringTable.ReadString(1123259), StringTable.ReadString(1123236), StringTable.ReadString(193460), "", "", "", "", "", ""}

					' The extra top header row appears only for designs 2, 3, 5, 6, 8 and 9. The
					' other designs get three header rows.
					Select Case _looks(0).GSDesign
						Case 2, 3, 5, 6, 8, 9
							Call AutoReportModule.Invoke(Header0(0), 0, Header0(1), 0, Header0(2), 0, Header0(3), 0, Header0(4), 0, Header0(5), 0, Header0(6), 0, Output)
					End Select
					' These three header rows are written for every design.
					Call AutoReportModule.Invoke(Header1(0), 0, Header1(1), 0, Header1(2), 0, Header1(3), 0, Header1(4), 0, Header1(5), 0, Header1(6), 0, Output)
					Call AutoReportModule.Invoke(Header2(0), 0, Header2(1), 0, Header2(2), 0, Header2(3), 0, Header2(4), 0, Header2(5), 0, Header2(6), 0, Output)
					Call AutoReportModule.Invoke(SigHeader(0), 0, SigHeader(1), 0, SigHeader(2), 0, SigHeader(3), 0, SigHeader(4), 0, SigHeader(5), 0, SigHeader(6), 0, Output)
				End If
				' ReDim without Preserve gives a new 11-slot array on each stage, so no value
				' carries over from the previous row. When no case below matches, cells 1 to 6
				' stay unassigned.
				ReDim _rowCells(10)
				_rowCells(0) = W.ToString
				' Stages numbered past Who get a suffix. For example, with Who = 2 and _stageCount
				' = 4, rows 3 and 4 are marked, and the footer below is also written.
				If W > Who Then _rowCells(0) &= StringTable.ReadString(1122314)

				' The design code is read from _looks(0), while every value comes from
				' _looks(Who). In all filled branches, column 1 uses _propsActFormat, columns 2
				' and 3 use _accumulatorFormat, column 4 uses ColorName, and columns 5 and 6 use
				' CaptionText.
				Select Case _looks(0).GSDesign
					' Design 1 always shows the BE Lo series, whatever the test direction or
					' TestDirect.
					Case 1
						_rowCells(1) = ListSamples.FormatNumberValue(_looks(Who).InfoPropsAct(W), _propsActFormat)
						_rowCells(2) = ListSamples.FormatNumberValue(_looks(Who).BE.LoSpentInc(W), _accumulatorFormat)
						_rowCells(3) = ListSamples.FormatNumberValue(_looks(Who).BE.LoSpentCum(W), _accumulatorFormat)
						_rowCells(4) = ListSamples.FormatNumberValue(_looks(Who).BE.NominalLevel(W), ColorName)
						_rowCells(5) = ListSamples.FormatNumberValue(_looks(Who).BE.LoSpentPctInc(W), CaptionText)
						_rowCells(6) = ListSamples.FormatNumberValue(_looks(Who).BE.LoSpentPctCum(W), CaptionText)
					' Design 2 always shows the BE Tot series.
					Case 2
						_rowCells(1) = ListSamples.FormatNumberValue(_looks(Who).InfoPropsAct(W), _propsActFormat)
						_rowCells(2) = ListSamples.FormatNumberValue(_looks(Who).BE.TotSpentInc(W), _accumulatorFormat)
						_rowCells(3) = ListSamples.FormatNumberValue(_looks(Who).BE.TotSpentCum(W), _accumulatorFormat)
						_rowCells(4) = ListSamples.FormatNumberValue(_looks(Who).BE.NominalLevel(W), ColorName)
						_rowCells(5) = ListSamples.FormatNumberValue(_looks(Who).BE.TotSpentPctInc(W), CaptionText)
						_rowCells(6) = ListSamples.FormatNumberValue(_looks(Who).BE.TotSpentPctCum(W), CaptionText)
					' For design 3, BE.TestDirection 1 with TestDirect 1 uses BE Hi, and
					' TestDirect 2 uses BH Lo. TestDirection 0 swaps these to BE Lo and BH Hi, so
					' the BH side always takes the opposite side from BE. TestDirect 0 leaves the
					' cells empty here.
					Case 3
						' Only TestDirection values 1 and 0 are handled; any other value leaves
						' cells 1 to 6 unassigned.
						Select Case _looks(Who).BE.TestDirection
							Case 1
								Select Case TestDirect
									Case 1
										_rowCells(1) = ListSamples.FormatNumberValue(_looks(Who).InfoPropsAct(W), _propsActFormat)
										_rowCells(2) = ListSamples.FormatNumberValue(_looks(Who).BE.HiSpentInc(W), _accumulatorFormat)
										_rowCells(3) = ListSamples.FormatNumberValue(_looks(Who).BE.HiSpentCum(W), _accumulatorFormat)
										_rowCells(4) = ListSamples.FormatNumberValue(_looks(Who).BE.NominalLevel(W), ColorName)
										_rowCells(5) = ListSamples.FormatNumberValue(_looks(Who).BE.HiSpentPctInc(W), CaptionText)
										_rowCells(6) = ListSamples.FormatNumberValue(_looks(Who).BE.HiSpentPctCum(W), CaptionText)
									Case 2
										_rowCells(1) = ListSamples.FormatNumberValue(_looks(Who).InfoPropsAct(W), _propsActFormat)
										_rowCells(2) = ListSamples.FormatNumberValue(_looks(Who).BH.LoSpentInc(W), _accumulatorFormat)
										_rowCells(3) = ListSamples.FormatNumberValue(_looks(Who).BH.LoSpentCum(W), _accumulatorFormat)
										_rowCells(4) = ListSamples.FormatNumberValue(_looks(Who).BH.NominalLevel(W), ColorName)
										_rowCells(5) = ListSamples.FormatNumberValue(_looks(Who).BH.LoSpentPctInc(W), CaptionText)
										_rowCells(6) = ListSamples.FormatNumberValue(_looks(Who).BH.LoSpentPctCum(W), CaptionText)
									Case 3
										_rowCells(1) = ListSamples.FormatNumberValue(_looks(Who).InfoPropsAct(W), _propsActFormat)
										_rowCells(2) = ListSamples.FormatNumberValue(_looks(Who).BE.TotSpentInc(W), _accumulatorFormat)
										_rowCells(3) = ListSamples.FormatNumberValue(_looks(Who).BE.TotSpentCum(W), _accumulatorFormat)
										' For TestDirect 3, column 4 shows no nominal level. Stage
										' 1 gets a fixed string, and every later stage gets an
										' empty string.
										Select Case W
											Case 1
												_rowCells(4) = StringTable.ReadString(947823)
											Case 2
												_rowCells(4) = ""
											Case Else
												_rowCells(4) = ""
										End Select
										_rowCells(5) = ListSamples.FormatNumberValue(_looks(Who).BE.TotSpentPctInc(W), CaptionText)
										_rowCells(6) = ListSamples.FormatNumberValue(_looks(Who).BE.TotSpentPctCum(W), CaptionText)
								End Select
							' This mirrors the direction-1 branch with the Hi and Lo series
							' exchanged, while TestDirect 3 still uses BE Tot.
							Case 0
								Select Case TestDirect
									Case 1
										_rowCells(1) = ListSamples.FormatNumberValue(_looks(Who).InfoPropsAct(W), _propsActFormat)
										_rowCells(2) = ListSamples.FormatNumberValue(_looks(Who).BE.LoSpentInc(W), _accumulatorFormat)
										_rowCells(3) = ListSamples.FormatNumberValue(_looks(Who).BE.LoSpentCum(W), _accumulatorFormat)
										_rowCells(4) = ListSamples.FormatNumberValue(_looks(Who).BE.NominalLevel(W), ColorName)
										_rowCells(5) = ListSamples.FormatNumberValue(_looks(Who).BE.LoSpentPctInc(W), CaptionText)
										_rowCells(6) = ListSamples.FormatNumberValue(_looks(Who).BE.LoSpentPctCum(W), CaptionText)
									Case 2
										_rowCells(1) = ListSamples.FormatNumberValue(_looks(Who).InfoPropsAct(W), _propsActFormat)
										_rowCells(2) = ListSamples.FormatNumberValue(_looks(Who).BH.HiSpentInc(W), _accumulatorFormat)
										_rowCells(3) = ListSamples.FormatNumberValue(_looks(Who).BH.HiSpentCum(W), _accumulatorFormat)
										_rowCells(4) = ListSamples.FormatNumberValue(_looks(Who).BH.NominalLevel(W), ColorName)
										_rowCells(5) = ListSamples.FormatNumberValue(_looks(Who).BH.HiSpentPctInc(W), CaptionText)
										_rowCells(6) = ListSamples.FormatNumberValue(_looks(Who).BH.HiSpentPctCum(W), CaptionText)
									Case 3
										_rowCells(1) = ListSamples.FormatNumberValue(_looks(Who).InfoPropsAct(W), _propsActFormat)
										_rowCells(2) = ListSamples.FormatNumberValue(_looks(Who).BE.TotSpentInc(W), _accumulatorFormat)
										_rowCells(3) = ListSamples.FormatNumberValue(_looks(Who).BE.TotSpentCum(W), _accumulatorFormat)
										Select Case W
											Case 1
												_rowCells(4) = StringTable.ReadString(947823)
											Case 2
												_rowCells(4) = ""
											Case Else
												_rowCells(4) = ""
										End Select
										_rowCells(5) = ListSamples.FormatNumberValue(_looks(Who).BE.TotSpentPctInc(W), CaptionText)
										_rowCells(6) = ListSamples.FormatNumberValue(_looks(Who).BE.TotSpentPctCum(W), CaptionText)
								End Select

						End Select
					' Designs 4 and 7 fill cells only for TestDirect 0, using the BE Hi series
					' under direction 1 and BE Lo under direction 0. Any other TestDirect leaves
					' the row with only its stage number.
					Case 4, 7
						Select Case _looks(Who).BE.TestDirection
							Case 1
								Select Case TestDirect
									Case 0
										_rowCells(1) = ListSamples.FormatNumberValue(_looks(Who).InfoPropsAct(W), _propsActFormat)
										_rowCells(2) = ListSamples.FormatNumberValue(_looks(Who).BE.HiSpentInc(W), _accumulatorFormat)
										_rowCells(3) = ListSamples.FormatNumberValue(_looks(Who).BE.HiSpentCum(W), _accumulatorFormat)
										_rowCells(4) = ListSamples.FormatNumberValue(_looks(Who).BE.NominalLevel(W), ColorName)
										_rowCells(5) = ListSamples.FormatNumberValue(_looks(Who).BE.HiSpentPctInc(W), CaptionText)
										_rowCells(6) = ListSamples.FormatNumberValue(_looks(Who).BE.HiSpentPctCum(W), CaptionText)
								End Select
							Case 0
								Select Case TestDirect
									Case 0
										_rowCells(1) = ListSamples.FormatNumberValue(_looks(Who).InfoPropsAct(W), _propsActFormat)
										_rowCells(2) = ListSamples.FormatNumberValue(_looks(Who).BE.LoSpentInc(W), _accumulatorFormat)
										_rowCells(3) = ListSamples.FormatNumberValue(_looks(Who).BE.LoSpentCum(W), _accumulatorFormat)
										_rowCells(4) = ListSamples.FormatNumberValue(_looks(Who).BE.NominalLevel(W), ColorName)
										_rowCells(5) = ListSamples.FormatNumberValue(_looks(Who).BE.LoSpentPctInc(W), CaptionText)
										_rowCells(6) = ListSamples.FormatNumberValue(_looks(Who).BE.LoSpentPctCum(W), CaptionText)
								End Select
						End Select
					' Designs 5 and 8 show BE Tot whatever the direction or TestDirect, the same
					' as design 2.
					Case 5, 8
						_rowCells(1) = ListSamples.FormatNumberValue(_looks(Who).InfoPropsAct(W), _propsActFormat)
						_rowCells(2) = ListSamples.FormatNumberValue(_looks(Who).BE.TotSpentInc(W), _accumulatorFormat)
						_rowCells(3) = ListSamples.FormatNumberValue(_looks(Who).BE.TotSpentCum(W), _accumulatorFormat)
						_rowCells(4) = ListSamples.FormatNumberValue(_looks(Who).BE.NominalLevel(W), ColorName)
						_rowCells(5) = ListSamples.FormatNumberValue(_looks(Who).BE.TotSpentPctInc(W), CaptionText)
						_rowCells(6) = ListSamples.FormatNumberValue(_looks(Who).BE.TotSpentPctCum(W), CaptionText)
					' Designs 6 and 9 use the same selection as design 3: BE Hi or Lo for
					' TestDirect 1, the opposite BH side for 2, and BE Tot with the stage-1-only
					' column 4 for 3.
					Case 6, 9
						Select Case _looks(Who).BE.TestDirection
							Case 1
								Select Case TestDirect
									Case 1
										_rowCells(1) = ListSamples.FormatNumberValue(_looks(Who).InfoPropsAct(W), _propsActFormat)
										_rowCells(2) = ListSamples.FormatNumberValue(_looks(Who).BE.HiSpentInc(W), _accumulatorFormat)
										_rowCells(3) = ListSamples.FormatNumberValue(_looks(Who).BE.HiSpentCum(W), _accumulatorFormat)
										_rowCells(4) = ListSamples.FormatNumberValue(_looks(Who).BE.NominalLevel(W), ColorName)
										_rowCells(5) = ListSamples.FormatNumberValue(_looks(Who).BE.HiSpentPctInc(W), CaptionText)
										_rowCells(6) = ListSamples.FormatNumberValue(_looks(Who).BE.HiSpentPctCum(W), CaptionText)
									Case 2
										_rowCells(1) = ListSamples.FormatNumberValue(_looks(Who).InfoPropsAct(W), _propsActFormat)
										_rowCells(2) = ListSamples.FormatNumberValue(_looks(Who).BH.LoSpentInc(W), _accumulatorFormat)
										_rowCells(3) = ListSamples.FormatNumberValue(_looks(Who).BH.LoSpentCum(W), _accumulatorFormat)
										_rowCells(4) = ListSamples.FormatNumberValue(_looks(Who).BH.NominalLevel(W), ColorName)
										_rowCells(5) = ListSamples.FormatNumberValue(_looks(Who).BH.LoSpentPctInc(W), CaptionText)
										_rowCells(6) = ListSamples.FormatNumberValue(_looks(Who).BH.LoSpentPctCum(W), CaptionText)
									Case 3
										_rowCells(1) = ListSamples.FormatNumberValue(_looks(Who).InfoPropsAct(W), _propsActFormat)
										_rowCells(2) = ListSamples.FormatNumberValue(_looks(Who).BE.TotSpentInc(W), _accumulatorFormat)
										_rowCells(3) = ListSamples.FormatNumberValue(_looks(Who).BE.TotSpentCum(W), _accumulatorFormat)
										Select Case W
											Case 1
												_rowCells(4) = StringTable.ReadString(947823)
											Case 2
												_rowCells(4) = ""
											Case Else
												_rowCells(4) = ""
										End Select
										_rowCells(5) = ListSamples.FormatNumberValue(_looks(Who).BE.TotSpentPctInc(W), CaptionText)
										_rowCells(6) = ListSamples.FormatNumberValue(_looks(Who).BE.TotSpentPctCum(W), CaptionText)
								End Select
							Case 0
								Select Case TestDirect
									Case 1
										_rowCells(1) = ListSamples.FormatNumberValue(_looks(Who).InfoPropsAct(W), _propsActFormat)
										_rowCells(2) = ListSamples.FormatNumberValue(_looks(Who).BE.LoSpentInc(W), _accumulatorFormat)
										_rowCells(3) = ListSamples.FormatNumberValue(_looks(Who).BE.LoSpentCum(W), _accumulatorFormat)
										_rowCells(4) = ListSamples.FormatNumberValue(_looks(Who).BE.NominalLevel(W), ColorName)
										_rowCells(5) = ListSamples.FormatNumberValue(_looks(Who).BE.LoSpentPctInc(W), CaptionText)
										_rowCells(6) = ListSamples.FormatNumberValue(_looks(Who).BE.LoSpentPctCum(W), CaptionText)
									Case 2
										_rowCells(1) = ListSamples.FormatNumberValue(_looks(Who).InfoPropsAct(W), _propsActFormat)
										_rowCells(2) = ListSamples.FormatNumberValue(_looks(Who).BH.HiSpentInc(W), _accumulatorFormat)
										_rowCells(3) = ListSamples.FormatNumberValue(_looks(Who).BH.HiSpentCum(W), _accumulatorFormat)
										_rowCells(4) = ListSamples.FormatNumberValue(_looks(Who).BH.NominalLevel(W), ColorName)
										_rowCells(5) = ListSamples.FormatNumberValue(_looks(Who).BH.HiSpentPctInc(W), CaptionText)
										_rowCells(6) = ListSamples.FormatNumberValue(_looks(Who).BH.HiSpentPctCum(W), CaptionText)
									Case 3
										_rowCells(1) = ListSamples.FormatNumberValue(_looks(Who).InfoPropsAct(W), _propsActFormat)
										_rowCells(2) = ListSamples.FormatNumberValue(_looks(Who).BE.TotSpentInc(W), _accumulatorFormat)
										_rowCells(3) = ListSamples.FormatNumberValue(_looks(Who).BE.TotSpentCum(W), _accumulatorFormat)
										Select Case W
											Case 1
												_rowCells(4) = StringTable.ReadString(947823)
											Case 2
												_rowCells(4) = ""
											Case Else
												_rowCells(4) = ""
										End Select
										_rowCells(5) = ListSamples.FormatNumberValue(_looks(Who).BE.TotSpentPctInc(W), CaptionText)
										_rowCells(6) = ListSamples.FormatNumberValue(_looks(Who).BE.TotSpentPctCum(W), CaptionText)
								End Select

						End Select
				End Select
				' Row is incremented before the row is written, so after the loop it equals the
				' number of stages listed.
				Row += 1
				' Only cells 0 to 6 are sent, in the same seven-column order as the header rows;
				' indices 7 to 10 of the array are never used.
				Call AutoReportModule.AppendValues(_rowCells(0), 0, _rowCells(1), 0, _rowCells(2), 0, _rowCells(3), 0, _rowCells(4), 0, _rowCells(5), 0, _rowCells(6), 0, Output, "", 0)

			Next W
			' The footer appears only when some stages lie past Who, which are the same stages
			' marked by the suffix in column 0.
			If (Who < _stageCount) Then Call AutoReportModule.AddFooterText(StringTable.ReadString(1122319), 0, Output, 0)
		Else
			' The compact path writes a fixed title and two short lines, and it leaves Row and the
			' look data untouched.
			Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(794564), 0, Output)
			Call AutoReportModule.AppendFormattedNumber("", 0, Output, 3)
			Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123280), 0, Output, 3)
		End If

		' This runs after either path, so the layout covers whatever was just written to Output.
		Call AutoReportModule.ApplyKeepTogetherLayout(Output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
	End Sub

End Class

End Namespace
