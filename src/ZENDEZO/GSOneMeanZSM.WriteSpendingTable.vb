' Writes one report section for a single look: when ReportMode is 0, a titled table with one row
' per look index from 1 to LastIndex, and otherwise a fixed short message with no table. All
' output goes through AutoReportModule calls that share the class's Cursor, made in this order:
' title, mean line, bound-name lines, header lines, rows, optional footer, and then a
' keep-together layout that both branches get. Row cells come from the BE or BH spending arrays of
' Looks(lookNumber). Which arrays are used depends on Looks(0).GSDesign, that look's TestDirection
' and boundType. Each row is built in the shared RowValues field, and rowCount reports how many
' rows were appended.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZSM
	
	''' <summary>
	''' Writes one spending table for look lookNumber. boundType (0 to 3) picks the title, the bound
	''' names shown and, with GSDesign and TestDirection, which spending arrays fill the columns.
	''' rowCount is ByRef and ends as the number of rows written.
	''' </summary>
	Private Sub WriteSpendingTable(ByVal boundType As Integer, ByVal lookNumber As Integer, ByRef rowCount As Integer)
		Dim headerDone As Integer
		Dim j As Integer
		
		' Each of the four header lines is held in one string array, and index i of each array
		' fills the same cell position of its line. r is the optional top line, and o, n and m
		' follow below it in that order.
		Dim m(12) As String
		Dim n(12) As String
		Dim o(12) As String
		Dim r(12) As String
		Dim notAvailable As Integer
		
		
		
		' Any nonzero ReportMode skips the table entirely and leaves rowCount at whatever value
		' the caller passed in.
		If ReportMode = 0 Then
			headerDone = 0
			rowCount = 0
			' This writes into the shared look data, not only the report. Slot 0 is never printed,
			' since rows start at j = 1.
			Looks(lookNumber).BE.LoSpentCum(0) = 0
			' One row is written per look index j. When LastIndex is below 1 the body never runs,
			' so neither the title nor the header lines are written, because both sit inside the
			' loop.
			For j = 1 To LastIndex
				' At j = 1 both rowCount and headerDone are 0, and from j = 2 on both are 1, so
				' this block runs once per call and the headers end up directly above row 1.
				If rowCount = 0 Or headerDone = 0 Then
					headerDone = 1
					' A boundType outside 0 to 3 writes no title here and no bound name at 44, but
					' the rows still follow.
					Select Case boundType
						Case 0
							' Each title is a string-table entry with the look number appended, so
							' lookNumber 2 gives a title ending in "2".
							AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122618) & CStr(lookNumber), 0, Cursor)
						Case 1
							AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122667) & CStr(lookNumber), 0, Cursor)
						Case 2
							AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122764) & CStr(lookNumber), 0, Cursor)
						Case 3
							AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122861) & CStr(lookNumber), 0, Cursor)
					End Select
					' The mean line always follows the title and uses PopulationMean in
					' MeanFormat, the same format used for spending columns 2 and 3 of each row.
					AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1122968), 0, ListSamples.FormatNumberValue(PopulationMean, MeanFormat), 0, Cursor, 3)

					' boundType 3 lists both bound names, reusing the label strings of cases 1 and
					' 2.
					Select Case boundType
						Case 0
							' Bound names are read from Looks(0), not Looks(lookNumber), so tables
							' written for different looks show the same names.
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123019), 0, Looks(0).BE.Name, 0, Cursor, 3)
						Case 1
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, Looks(0).BE.Name, 0, Cursor, 3)
						Case 2
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, Looks(0).BH.Name, 0, Cursor, 3)
						Case 3
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, Looks(0).BE.Name, 0, Cursor, 3)
							AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, Looks(0).BH.Name, 0, Cursor, 3)
					End Select
					
					' Entries 1, 2, 3 and 5 of r all read string 294841, so those cells of the top
					' line show the same text.
					r(0) = StringTable.ReadString(525666)
					r(1) = StringTable.ReadString(294841)
					r(2) = StringTable.ReadString(294841)
					r(3) = StringTable.ReadString(294841)
					r(4) = StringTable.ReadString(1122165)
					r(5) = StringTable.ReadString(294841)
					r(6) = StringTable.ReadString(941689)
					r(7) = ""
					r(8) = ""
					r(9) = ""
					r(10) = ""
					r(11) = ""
					r(12) = ""
					
					
					
					' o(5) and n(6) share string 1123190, and o(6) and n(3) share 1123213, so
					' changing either entry in the string table changes two header lines at once.
					o(0) = StringTable.ReadString(525666)
					o(1) = StringTable.ReadString(294841)
					o(2) = StringTable.ReadString(294841)
					o(3) = StringTable.ReadString(294841)
					o(4) = StringTable.ReadString(1122186)
					o(5) = StringTable.ReadString(1123190)
					o(6) = StringTable.ReadString(1123213)
					o(7) = ""
					o(8) = ""
					o(9) = ""
					o(10) = ""
					o(11) = ""
					o(12) = ""
					
					
					n(0) = StringTable.ReadString(525666)
					n(1) = StringTable.ReadString(193437)
					n(2) = StringTable.ReadString(193460)
					n(3) = StringTable.ReadString(1123213)
					n(4) = StringTable.ReadString(1122228)
					n(5) = StringTable.ReadString(193460)
					n(6) = StringTable.ReadString(1123190)
					n(7) = ""
					n(8) = ""
					n(9) = ""
					n(10) = ""
					n(11) = ""
					n(12) = ""
					
					' m(0) is the only first cell that does not use string 525666. String 193460
					' appears at n(2), n(5), m(3) and m(6), and m(2) and m(5) share 1123236.
					m(0) = StringTable.ReadString(193426)
					m(1) = StringTable.ReadString(1122249)
					m(2) = StringTable.ReadString(1123236)
					m(3) = StringTable.ReadString(193460)
					m(4) = StringTable.ReadString(1123259)
					m(5) = StringTable.ReadString(1123236)
					m(6) = StringTable.ReadString(193460)
					m(7) = ""
					m(8) = ""
					m(9) = ""
					m(10) = ""
					m(11) = ""
					m(12) = ""
					
					
					
					
					
					' The r header line is written only for these designs, so designs 1, 4 and 7
					' get three header lines instead of four. Only entries 0 to 6 of each header
					' array are passed to Invoke.
					Select Case Looks(0).GSDesign
						Case 2, 3, 5, 6, 8, 9
							AutoReportModule.Invoke(r(0), 0, r(1), 0, r(2), 0, r(3), 0, _
								r(4), 0, r(5), 0, r(6), 0, Cursor)
					End Select
					' The o, n and m lines are written for every design, always after the optional
					' r line.
					AutoReportModule.Invoke(o(0), 0, o(1), 0, _
						o(2), 0, o(3), 0, o(4), 0, o(5), 0, o(6), 0, Cursor)
					AutoReportModule.Invoke(n(0), 0, n(1), 0, _
						n(2), 0, n(3), 0, n(4), 0, n(5), 0, n(6), 0, Cursor)
					AutoReportModule.Invoke(m(0), 0, m(1), 0, _
						m(2), 0, m(3), 0, m(4), 0, m(5), 0, m(6), 0, Cursor)
				End If
				
				' ReDim without Preserve resets every element to Nothing on each pass. A GSDesign,
				' TestDirection and boundType combination that no branch below covers still
				' appends a row holding only the look number, for example GSDesign 4 with
				' boundType 1.
				ReDim RowValues(10)
				' Column 0 is the look index as text, so the third row starts with "3" before any
				' suffix is added.
				RowValues(0) = CStr(j)
				' Looks after the current one keep their row but get the string 1122314 appended
				' to the number.
				If j > lookNumber Then
					RowValues(0) = RowValues(0) & StringTable.ReadString(1122314)
				End If
				
				' Designs 1, 2, 5 and 8 ignore boundType and TestDirection. Design 1 reads BE
				' lower spending; designs 2, 5 and 8 read BE total spending.
				Select Case Looks(0).GSDesign
					' Every filled branch uses the same column layout. Column 1 is InfoPropsAct in
					' PropsFormat; columns 2 and 3 are incremental and cumulative spending in
					' MeanFormat; column 4 is NominalLevel in OutputSummary; columns 5 and 6 are
					' the incremental and cumulative percentages in StatusMessage.
					Case 1
						RowValues(1) = ListSamples.FormatNumberValue(Looks(lookNumber).InfoPropsAct(j), PropsFormat)
						RowValues(2) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.LoSpentInc(j), MeanFormat)
						RowValues(3) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.LoSpentCum(j), MeanFormat)
						RowValues(4) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.NominalLevel(j), OutputSummary)
						RowValues(5) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.LoSpentPctInc(j), StatusMessage)
						RowValues(6) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.LoSpentPctCum(j), StatusMessage)
					Case 2
						RowValues(1) = ListSamples.FormatNumberValue(Looks(lookNumber).InfoPropsAct(j), PropsFormat)
						RowValues(2) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.TotSpentInc(j), MeanFormat)
						RowValues(3) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.TotSpentCum(j), MeanFormat)
						RowValues(4) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.NominalLevel(j), OutputSummary)
						RowValues(5) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.TotSpentPctInc(j), StatusMessage)
						RowValues(6) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.TotSpentPctCum(j), StatusMessage)
					' The bodies for designs 3 and 6, 9 are identical and must be kept in step.
					' TestDirection swaps Hi and Lo: with direction 1, boundType 1 reads BE Hi and
					' boundType 2 reads BH Lo; with direction 0 they read BE Lo and BH Hi.
					' boundType 3 always reads BE Tot. A TestDirection other than 0 or 1 leaves
					' the columns empty.
					Case 3
						' TestDirection comes from Looks(lookNumber), while the design that
						' selected this branch comes from Looks(0).
						Select Case Looks(lookNumber).BE.TestDirection
							Case 1
								' No case here handles boundType 0, so a design 3 table for
								' boundType 0 has rows holding only the look number.
								Select Case boundType
									Case 1
										RowValues(1) = ListSamples.FormatNumberValue(Looks(lookNumber).InfoPropsAct(j), PropsFormat)
										RowValues(2) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.HiSpentInc(j), MeanFormat)
										RowValues(3) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.HiSpentCum(j), MeanFormat)
										RowValues(4) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.NominalLevel(j), OutputSummary)
										RowValues(5) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.HiSpentPctInc(j), StatusMessage)
										RowValues(6) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.HiSpentPctCum(j), StatusMessage)
									Case 2
										RowValues(1) = ListSamples.FormatNumberValue(Looks(lookNumber).InfoPropsAct(j), PropsFormat)
										RowValues(2) = ListSamples.FormatNumberValue(Looks(lookNumber).BH.LoSpentInc(j), MeanFormat)
										RowValues(3) = ListSamples.FormatNumberValue(Looks(lookNumber).BH.LoSpentCum(j), MeanFormat)
										RowValues(4) = ListSamples.FormatNumberValue(Looks(lookNumber).BH.NominalLevel(j), OutputSummary)
										RowValues(5) = ListSamples.FormatNumberValue(Looks(lookNumber).BH.LoSpentPctInc(j), StatusMessage)
										RowValues(6) = ListSamples.FormatNumberValue(Looks(lookNumber).BH.LoSpentPctCum(j), StatusMessage)
									Case 3
										RowValues(1) = ListSamples.FormatNumberValue(Looks(lookNumber).InfoPropsAct(j), PropsFormat)
										RowValues(2) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.TotSpentInc(j), MeanFormat)
										RowValues(3) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.TotSpentCum(j), MeanFormat)
										' For boundType 3 the nominal-level column shows string
										' 947823 only on the first row and is blank on every later
										' row.
										Select Case j
											Case 1
												RowValues(4) = StringTable.ReadString(947823)
											Case 2
												RowValues(4) = ""
											Case Else
												RowValues(4) = ""
										End Select
										RowValues(5) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.TotSpentPctInc(j), StatusMessage)
										RowValues(6) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.TotSpentPctCum(j), StatusMessage)
								End Select
							' The boundType 3 body is the same for both directions: it shows BE
							' total spending with the single first-row label in column 4.
							Case 0
								Select Case boundType
									Case 1
										RowValues(1) = ListSamples.FormatNumberValue(Looks(lookNumber).InfoPropsAct(j), PropsFormat)
										RowValues(2) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.LoSpentInc(j), MeanFormat)
										RowValues(3) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.LoSpentCum(j), MeanFormat)
										RowValues(4) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.NominalLevel(j), OutputSummary)
										RowValues(5) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.LoSpentPctInc(j), StatusMessage)
										RowValues(6) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.LoSpentPctCum(j), StatusMessage)
									Case 2
										RowValues(1) = ListSamples.FormatNumberValue(Looks(lookNumber).InfoPropsAct(j), PropsFormat)
										RowValues(2) = ListSamples.FormatNumberValue(Looks(lookNumber).BH.HiSpentInc(j), MeanFormat)
										RowValues(3) = ListSamples.FormatNumberValue(Looks(lookNumber).BH.HiSpentCum(j), MeanFormat)
										RowValues(4) = ListSamples.FormatNumberValue(Looks(lookNumber).BH.NominalLevel(j), OutputSummary)
										RowValues(5) = ListSamples.FormatNumberValue(Looks(lookNumber).BH.HiSpentPctInc(j), StatusMessage)
										RowValues(6) = ListSamples.FormatNumberValue(Looks(lookNumber).BH.HiSpentPctCum(j), StatusMessage)
									Case 3
										RowValues(1) = ListSamples.FormatNumberValue(Looks(lookNumber).InfoPropsAct(j), PropsFormat)
										RowValues(2) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.TotSpentInc(j), MeanFormat)
										RowValues(3) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.TotSpentCum(j), MeanFormat)
										Select Case j
											Case 1
												RowValues(4) = StringTable.ReadString(947823)
											Case 2
												RowValues(4) = ""
											Case Else
												RowValues(4) = ""
										End Select
										RowValues(5) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.TotSpentPctInc(j), StatusMessage)
										RowValues(6) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.TotSpentPctCum(j), StatusMessage)
								End Select
						End Select
					' Designs 4 and 7 fill columns only for boundType 0, reading BE Hi for
					' direction 1 and BE Lo for direction 0.
					Case 4, 7
						' For designs 4 and 7, any boundType other than 0 leaves columns 1 to 6
						' empty. With boundType 0 the header shows a single BE bound name.
						Select Case Looks(lookNumber).BE.TestDirection
							Case 1
								Select Case boundType
									Case 0
										RowValues(1) = ListSamples.FormatNumberValue(Looks(lookNumber).InfoPropsAct(j), PropsFormat)
										RowValues(2) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.HiSpentInc(j), MeanFormat)
										RowValues(3) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.HiSpentCum(j), MeanFormat)
										RowValues(4) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.NominalLevel(j), OutputSummary)
										RowValues(5) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.HiSpentPctInc(j), StatusMessage)
										RowValues(6) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.HiSpentPctCum(j), StatusMessage)
								End Select
							Case 0
								Select Case boundType
									Case 0
										RowValues(1) = ListSamples.FormatNumberValue(Looks(lookNumber).InfoPropsAct(j), PropsFormat)
										RowValues(2) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.LoSpentInc(j), MeanFormat)
										RowValues(3) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.LoSpentCum(j), MeanFormat)
										RowValues(4) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.NominalLevel(j), OutputSummary)
										RowValues(5) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.LoSpentPctInc(j), StatusMessage)
										RowValues(6) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.LoSpentPctCum(j), StatusMessage)
								End Select
						End Select
					' Designs 5 and 8 produce the same row cells as design 2, and all three also
					' get the r header line.
					Case 5, 8
						RowValues(1) = ListSamples.FormatNumberValue(Looks(lookNumber).InfoPropsAct(j), PropsFormat)
						RowValues(2) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.TotSpentInc(j), MeanFormat)
						RowValues(3) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.TotSpentCum(j), MeanFormat)
						RowValues(4) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.NominalLevel(j), OutputSummary)
						RowValues(5) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.TotSpentPctInc(j), StatusMessage)
						RowValues(6) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.TotSpentPctCum(j), StatusMessage)
					Case 6, 9
						Select Case Looks(lookNumber).BE.TestDirection
							Case 1
								Select Case boundType
									Case 1
										RowValues(1) = ListSamples.FormatNumberValue(Looks(lookNumber).InfoPropsAct(j), PropsFormat)
										RowValues(2) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.HiSpentInc(j), MeanFormat)
										RowValues(3) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.HiSpentCum(j), MeanFormat)
										RowValues(4) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.NominalLevel(j), OutputSummary)
										RowValues(5) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.HiSpentPctInc(j), StatusMessage)
										RowValues(6) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.HiSpentPctCum(j), StatusMessage)
									Case 2
										RowValues(1) = ListSamples.FormatNumberValue(Looks(lookNumber).InfoPropsAct(j), PropsFormat)
										RowValues(2) = ListSamples.FormatNumberValue(Looks(lookNumber).BH.LoSpentInc(j), MeanFormat)
										RowValues(3) = ListSamples.FormatNumberValue(Looks(lookNumber).BH.LoSpentCum(j), MeanFormat)
										RowValues(4) = ListSamples.FormatNumberValue(Looks(lookNumber).BH.NominalLevel(j), OutputSummary)
										RowValues(5) = ListSamples.FormatNumberValue(Looks(lookNumber).BH.LoSpentPctInc(j), StatusMessage)
										RowValues(6) = ListSamples.FormatNumberValue(Looks(lookNumber).BH.LoSpentPctCum(j), StatusMessage)
									Case 3
										RowValues(1) = ListSamples.FormatNumberValue(Looks(lookNumber).InfoPropsAct(j), PropsFormat)
										RowValues(2) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.TotSpentInc(j), MeanFormat)
										RowValues(3) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.TotSpentCum(j), MeanFormat)
										Select Case j
											Case 1
												RowValues(4) = StringTable.ReadString(947823)
											Case 2
												RowValues(4) = ""
											Case Else
												RowValues(4) = ""
										End Select
										RowValues(5) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.TotSpentPctInc(j), StatusMessage)
										RowValues(6) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.TotSpentPctCum(j), StatusMessage)
								End Select
							Case 0

								Select Case boundType
									Case 1
										RowValues(1) = ListSamples.FormatNumberValue(Looks(lookNumber).InfoPropsAct(j), PropsFormat)
										RowValues(2) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.LoSpentInc(j), MeanFormat)
										RowValues(3) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.LoSpentCum(j), MeanFormat)
										RowValues(4) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.NominalLevel(j), OutputSummary)
										RowValues(5) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.LoSpentPctInc(j), StatusMessage)
										RowValues(6) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.LoSpentPctCum(j), StatusMessage)
									Case 2
										RowValues(1) = ListSamples.FormatNumberValue(Looks(lookNumber).InfoPropsAct(j), PropsFormat)
										RowValues(2) = ListSamples.FormatNumberValue(Looks(lookNumber).BH.HiSpentInc(j), MeanFormat)
										RowValues(3) = ListSamples.FormatNumberValue(Looks(lookNumber).BH.HiSpentCum(j), MeanFormat)
										RowValues(4) = ListSamples.FormatNumberValue(Looks(lookNumber).BH.NominalLevel(j), OutputSummary)
										RowValues(5) = ListSamples.FormatNumberValue(Looks(lookNumber).BH.HiSpentPctInc(j), StatusMessage)
										RowValues(6) = ListSamples.FormatNumberValue(Looks(lookNumber).BH.HiSpentPctCum(j), StatusMessage)
									Case 3
										RowValues(1) = ListSamples.FormatNumberValue(Looks(lookNumber).InfoPropsAct(j), PropsFormat)
										RowValues(2) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.TotSpentInc(j), MeanFormat)
										RowValues(3) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.TotSpentCum(j), MeanFormat)
										Select Case j
											Case 1
												RowValues(4) = StringTable.ReadString(947823)
											Case 2
												RowValues(4) = ""
											Case Else
												RowValues(4) = ""
										End Select
										RowValues(5) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.TotSpentPctInc(j), StatusMessage)
										RowValues(6) = ListSamples.FormatNumberValue(Looks(lookNumber).BE.TotSpentPctCum(j), StatusMessage)
								End Select
						End Select
				End Select
				
				' Because rowCount is ByRef, the caller sees LastIndex after the loop, or 0 when
				' LastIndex is below 1.
				rowCount = rowCount + 1
				
				
				' Only RowValues 0 to 6 reach the row, in the same cell order as the seven header
				' cells. Elements left unset by an uncovered case are passed as Nothing.
				AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), _
					0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, Cursor, "", 0)
			Next j
			
			
			' When LastIndex is at least 1, this footer appears exactly when some row was marked
			' at 135, because both tests come down to some j greater than lookNumber.
			If lookNumber < LastIndex Then
				' With lookNumber 2 and LastIndex 4, rows 3 and 4 carry the suffix, this footer is
				' added, and rowCount ends at 4.
				AutoReportModule.AddFooterText(StringTable.ReadString(1122319), 0, Cursor, 0)
			End If
		Else
			notAvailable = 0
			
			
			
			notAvailable = 1
			' This branch writes only a title, an empty line and one text line. It adds no headers
			' or rows and does not change rowCount.
			AutoReportModule.SetReportTitleOnly(StringTable.ReadString(794564), 0, Cursor)
			AutoReportModule.AppendFormattedNumber("", 0, Cursor, 3)
			AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123280), 0, Cursor, 3)
			
		End If
		
		' This runs on both branches, so the section gets the same block layout whether it holds
		' the table or the message.
		AutoReportModule.ApplyKeepTogetherLayout(Cursor, MatrixPrintHelpers.Defaults.Center, True, "", _
			"", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0#, 0.25#, 0.5#, _
			1, 0.5#, 0.5#, 0.5#, 0.5#, 0.25#, 0.25#, 0.25#, 0.5#, 0.5#)
	End Sub
End Class
End Namespace
