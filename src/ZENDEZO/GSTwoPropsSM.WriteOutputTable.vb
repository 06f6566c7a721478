' Writes one stage-by-stage table into the shared Report, or a short notice instead when
' OutputMode is not zero. It takes the title and name lines from RepoNo, prints three or four
' heading rows chosen by the design code on _looks(0), and then appends one row per stage from 1
' to StageCount using the Spent arrays of _looks(WhatStudy). Which arrays feed a row depends on
' the design code, the BE test direction and RepoNo together. Every number goes through
' ListSamples.FormatNumberValue with one of the class format fields. ApplyKeepTogetherLayout
' closes the report on both paths.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPropsSM
    ''' <summary>
    ''' RepoNo picks the report variant, and cases 0 to 3 are handled. WhatStudy both indexes _looks
    ''' for the row data and marks which stages lie beyond it. rc is ByRef: the table path resets it
    ''' to 0 and counts the rows appended, so with StageCount = 5 the caller gets back 5. The notice
    ''' path leaves rc as it was passed in.
    ''' </summary>
    Private Sub WriteOutputTable(ByVal RepoNo As Integer, ByVal WhatStudy As Integer, ByRef rc As Integer)

        Dim c As Integer                  '  Counters
        Dim j As Integer
        Dim headv() As String         '  Arrays to hold table headings
        Dim headf() As String
        Dim headb() As String
        Dim headt() As String
        Dim i As Integer

        ' Only OutputMode 0 builds the table. Any other value takes the short notice path in the
        ' Else branch.
        If OutputMode = 0 Then
            ' c records that headings have been written. With rc also reset to 0 here, the heading
            ' test in the loop is true only on the first pass.
            c = 0
            rc = 0

            ' Stage 0 of the BE lower cumulative array is zeroed on the shared _looks entry before
            ' any row is read. The loop starts at 1, so this slot is never printed here, but the
            ' write stays in place after the method returns.
            _looks(WhatStudy).BE.LoSpentCum(0) = 0
            ' Stages are 1-based. If StageCount is below 1 the body never runs, so no headings or
            ' rows are written and rc stays 0, yet the layout call at the end still runs.
            For j = 1 To StageCount
                ' Trace: on j = 1, rc and c are both 0, so headings print and c becomes 1. rc is
                ' raised to 1 at the end of that pass, so from j = 2 on both tests fail and
                ' headings are not repeated.
                If rc = 0 Or c = 0 Then
                    c = 1
                    ' Title line chosen by RepoNo, with WhatStudy appended as text, e.g. WhatStudy
                    ' 2 appends "2". A RepoNo outside 0 to 3 writes no title.
                    Select Case RepoNo
                        Case 0
                            Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122618) & WhatStudy.ToString, 0, Report)
                        Case 1
                            Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122667) & WhatStudy.ToString, 0, Report)
                        Case 2
                            Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122764) & WhatStudy.ToString, 0, Report)
                        Case 3
                            Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122861) & WhatStudy.ToString, 0, Report)
                    End Select
                    ' The base value line is written for every RepoNo and uses the same
                    ' _powerFormat as the spent columns of the rows.
                    Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1122968), 0, ListSamples.FormatNumberValue(_baseValue, _powerFormat), 0, Report, 3)

                    ' Name lines come from _looks(0), not _looks(WhatStudy). RepoNo 0 and 1 name
                    ' BE, 2 names BH, and 3 writes both lines, BE first. RepoNo 1 and 3 share the
                    ' same label for the BE line.
                    Select Case RepoNo
                        Case 0
                            Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123019), 0, _looks(0).BE.Name, 0, Report, 3)
                        Case 1
                            Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, Report, 3)
                        Case 2
                            Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, Report, 3)
                        Case 3
                            Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, Report, 3)
                            Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, Report, 3)
                    End Select

                    ' Each heading array has thirteen slots, but only the first seven are passed
                    ' on, one per table column. Printed top to bottom the rows are headt
                    ' (optional), headb, headf and headv. The arrays are built only on the pass
                    ' that prints headings.
                    headt = New String() {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122165), StringTable.ReadString(294841), StringTable.ReadString(941689), "", "", "", "", "", ""}
                    headb = New String() {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122186), StringTable.ReadString(1123190), StringTable.ReadString(1123213), "", "", "", "", "", ""}
                    headf = New String() {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193460), StringTable.ReadString(1123213), StringTable.ReadString(1122228), StringTable.ReadString(193460), StringTable.ReadString(1123190), "", "", "", "", "", ""}
                    headv = New String() {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1123236), StringTable.ReadString(193460), StringTable.ReadString(1123259), StringTable.ReadString(1123236), StringTable.ReadString(193460), "", "", "", "", "", ""}
                    ' Design codes 2, 3, 5, 6, 8 and 9 get the extra top heading row. Designs 1, 4
                    ' and 7 show only three heading rows. The design code is read from _looks(0)
                    ' here and again when rows are filled.
                    Select Case _looks(0).GSDesign
                        Case 2, 3, 5, 6, 8, 9
                            Call AutoReportModule.Invoke(headt(0), 0, headt(1), 0, headt(2), 0, headt(3), 0, headt(4), 0, headt(5), 0, headt(6), 0, Report)
                    End Select
                    Call AutoReportModule.Invoke(headb(0), 0, headb(1), 0, headb(2), 0, headb(3), 0, headb(4), 0, headb(5), 0, headb(6), 0, Report)
                    Call AutoReportModule.Invoke(headf(0), 0, headf(1), 0, headf(2), 0, headf(3), 0, headf(4), 0, headf(5), 0, headf(6), 0, Report)
                    Call AutoReportModule.Invoke(headv(0), 0, headv(1), 0, headv(2), 0, headv(3), 0, headv(4), 0, headv(5), 0, headv(6), 0, Report)
                End If

                ' ReDim without Preserve resets all eleven slots to Nothing on every pass. A
                ' branch that assigns no cells therefore leaves slots 1 to 6 as Nothing rather
                ' than the previous stage's text. Only slots 0 to 6 are ever appended.
                ReDim RowValues(10)
                RowValues(0) = j.ToString
                ' Example: with WhatStudy = 2 and StageCount = 4, stages 1 and 2 get plain labels
                ' and stages 3 and 4 carry the suffix. The footer below is written exactly when at
                ' least one such suffix was added.
                If j > WhatStudy Then
                    RowValues(0) &= StringTable.ReadString(1122314)
                End If

                ' Column layout for every branch: 1 is InfoPropsAct with _propsFormat, 2 and 3 are
                ' incremental and cumulative spent with _powerFormat, 4 is NominalLevel with
                ' Comment, and 5 and 6 are incremental and cumulative percentages with
                ' SummaryText. Designs 1, 2, 5 and 8 ignore both TestDirection and RepoNo.
                Select Case _looks(0).GSDesign
                    ' Design 1 reads the BE Lo arrays. Design 2 reads the BE Tot arrays in the
                    ' same column order.
                    Case 1
                        RowValues(1) = ListSamples.FormatNumberValue(_looks(WhatStudy).InfoPropsAct(j), _propsFormat)
                        RowValues(2) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.LoSpentInc(j), _powerFormat)
                        RowValues(3) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.LoSpentCum(j), _powerFormat)
                        RowValues(4) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.NominalLevel(j), Comment)
                        RowValues(5) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.LoSpentPctInc(j), SummaryText)
                        RowValues(6) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.LoSpentPctCum(j), SummaryText)
                    Case 2
                        RowValues(1) = ListSamples.FormatNumberValue(_looks(WhatStudy).InfoPropsAct(j), _propsFormat)
                        RowValues(2) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.TotSpentInc(j), _powerFormat)
                        RowValues(3) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.TotSpentCum(j), _powerFormat)
                        RowValues(4) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.NominalLevel(j), Comment)
                        RowValues(5) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.TotSpentPctInc(j), SummaryText)
                        RowValues(6) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.TotSpentPctCum(j), SummaryText)
                    Case 3
                        ' The direction comes from _looks(WhatStudy).BE. For direction 1, RepoNo 1
                        ' shows BE Hi and RepoNo 2 shows BH Lo. Direction 0 swaps the bounds.
                        ' RepoNo 3 always shows BE Tot. No branch here handles RepoNo 0 or a
                        ' direction other than 0 or 1, so in those cases the row keeps only its
                        ' stage label.
                        Select Case _looks(WhatStudy).BE.TestDirection
                            Case 1
                                Select Case RepoNo
                                    Case 1
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(WhatStudy).InfoPropsAct(j), _propsFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.HiSpentInc(j), _powerFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.HiSpentCum(j), _powerFormat)
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.NominalLevel(j), Comment)
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.HiSpentPctInc(j), SummaryText)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.HiSpentPctCum(j), SummaryText)
                                    Case 2
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(WhatStudy).InfoPropsAct(j), _propsFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(WhatStudy).BH.LoSpentInc(j), _powerFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(WhatStudy).BH.LoSpentCum(j), _powerFormat)
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(WhatStudy).BH.NominalLevel(j), Comment)
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(WhatStudy).BH.LoSpentPctInc(j), SummaryText)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(WhatStudy).BH.LoSpentPctCum(j), SummaryText)
                                    Case 3
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(WhatStudy).InfoPropsAct(j), _propsFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.TotSpentInc(j), _powerFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.TotSpentCum(j), _powerFormat)
                                        ' Under RepoNo 3, column 4 holds a fixed string on stage 1
                                        ' and is blank on every later stage, in place of a nominal
                                        ' level.
                                        Select Case j
                                            Case 1
                                                RowValues(4) = StringTable.ReadString(947823)
                                            Case 2
                                                RowValues(4) = ""
                                            Case Else
                                                RowValues(4) = ""
                                        End Select
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.TotSpentPctInc(j), SummaryText)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.TotSpentPctCum(j), SummaryText)
                                End Select
                            ' Mirror of direction 1. RepoNo 1 now uses the BE Lo arrays and RepoNo
                            ' 2 uses the BH Hi arrays, and RepoNo 3 is unchanged.
                            Case 0
                                Select Case RepoNo
                                    Case 1
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(WhatStudy).InfoPropsAct(j), _propsFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.LoSpentInc(j), _powerFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.LoSpentCum(j), _powerFormat)
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.NominalLevel(j), Comment)
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.LoSpentPctInc(j), SummaryText)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.LoSpentPctCum(j), SummaryText)
                                    Case 2
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(WhatStudy).InfoPropsAct(j), _propsFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(WhatStudy).BH.HiSpentInc(j), _powerFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(WhatStudy).BH.HiSpentCum(j), _powerFormat)
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(WhatStudy).BH.NominalLevel(j), Comment)
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(WhatStudy).BH.HiSpentPctInc(j), SummaryText)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(WhatStudy).BH.HiSpentPctCum(j), SummaryText)
                                    Case 3
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(WhatStudy).InfoPropsAct(j), _propsFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.TotSpentInc(j), _powerFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.TotSpentCum(j), _powerFormat)
                                        Select Case j
                                            Case 1
                                                RowValues(4) = StringTable.ReadString(947823)
                                            Case 2
                                                RowValues(4) = ""
                                            Case Else
                                                RowValues(4) = ""
                                        End Select
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.TotSpentPctInc(j), SummaryText)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.TotSpentPctCum(j), SummaryText)
                                End Select
                        End Select
                    ' Designs 4 and 7 fill cells only for RepoNo 0. That is BE Hi for direction 1
                    ' and BE Lo for direction 0. Any other RepoNo appends just the stage label.
                    Case 4, 7
                        Select Case _looks(WhatStudy).BE.TestDirection
                            Case 1
                                Select Case RepoNo
                                    Case 0
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(WhatStudy).InfoPropsAct(j), _propsFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.HiSpentInc(j), _powerFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.HiSpentCum(j), _powerFormat)
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.NominalLevel(j), Comment)
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.HiSpentPctInc(j), SummaryText)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.HiSpentPctCum(j), SummaryText)
                                End Select
                            Case 0
                                Select Case RepoNo
                                    Case 0
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(WhatStudy).InfoPropsAct(j), _propsFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.LoSpentInc(j), _powerFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.LoSpentCum(j), _powerFormat)
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.NominalLevel(j), Comment)
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.LoSpentPctInc(j), SummaryText)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.LoSpentPctCum(j), SummaryText)
                                End Select
                        End Select
                    ' Designs 5 and 8 always show the BE Tot arrays, like design 2.
                    Case 5, 8
                        RowValues(1) = ListSamples.FormatNumberValue(_looks(WhatStudy).InfoPropsAct(j), _propsFormat)
                        RowValues(2) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.TotSpentInc(j), _powerFormat)
                        RowValues(3) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.TotSpentCum(j), _powerFormat)
                        RowValues(4) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.NominalLevel(j), Comment)
                        RowValues(5) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.TotSpentPctInc(j), SummaryText)
                        RowValues(6) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.TotSpentPctCum(j), SummaryText)
                    ' Designs 6 and 9 follow the same direction and RepoNo mapping as design 3,
                    ' case for case, including the fixed column 4 under RepoNo 3.
                    Case 6, 9
                        Select Case _looks(WhatStudy).BE.TestDirection
                            Case 1
                                Select Case RepoNo
                                    Case 1
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(WhatStudy).InfoPropsAct(j), _propsFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.HiSpentInc(j), _powerFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.HiSpentCum(j), _powerFormat)
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.NominalLevel(j), Comment)
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.HiSpentPctInc(j), SummaryText)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.HiSpentPctCum(j), SummaryText)
                                    Case 2
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(WhatStudy).InfoPropsAct(j), _propsFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(WhatStudy).BH.LoSpentInc(j), _powerFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(WhatStudy).BH.LoSpentCum(j), _powerFormat)
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(WhatStudy).BH.NominalLevel(j), Comment)
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(WhatStudy).BH.LoSpentPctInc(j), SummaryText)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(WhatStudy).BH.LoSpentPctCum(j), SummaryText)
                                    Case 3
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(WhatStudy).InfoPropsAct(j), _propsFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.TotSpentInc(j), _powerFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.TotSpentCum(j), _powerFormat)
                                        Select Case j
                                            Case 1
                                                RowValues(4) = StringTable.ReadString(947823)
                                            Case 2
                                                RowValues(4) = ""
                                            Case Else
                                                RowValues(4) = ""
                                        End Select
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.TotSpentPctInc(j), SummaryText)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.TotSpentPctCum(j), SummaryText)
                                End Select
                            Case 0
                                Select Case RepoNo
                                    Case 1
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(WhatStudy).InfoPropsAct(j), _propsFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.LoSpentInc(j), _powerFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.LoSpentCum(j), _powerFormat)
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.NominalLevel(j), Comment)
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.LoSpentPctInc(j), SummaryText)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.LoSpentPctCum(j), SummaryText)
                                    Case 2
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(WhatStudy).InfoPropsAct(j), _propsFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(WhatStudy).BH.HiSpentInc(j), _powerFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(WhatStudy).BH.HiSpentCum(j), _powerFormat)
                                        RowValues(4) = ListSamples.FormatNumberValue(_looks(WhatStudy).BH.NominalLevel(j), Comment)
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(WhatStudy).BH.HiSpentPctInc(j), SummaryText)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(WhatStudy).BH.HiSpentPctCum(j), SummaryText)
                                    Case 3
                                        RowValues(1) = ListSamples.FormatNumberValue(_looks(WhatStudy).InfoPropsAct(j), _propsFormat)
                                        RowValues(2) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.TotSpentInc(j), _powerFormat)
                                        RowValues(3) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.TotSpentCum(j), _powerFormat)
                                        Select Case j
                                            Case 1
                                                RowValues(4) = StringTable.ReadString(947823)
                                            Case 2
                                                RowValues(4) = ""
                                            Case Else
                                                RowValues(4) = ""
                                        End Select
                                        RowValues(5) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.TotSpentPctInc(j), SummaryText)
                                        RowValues(6) = ListSamples.FormatNumberValue(_looks(WhatStudy).BE.TotSpentPctCum(j), SummaryText)
                                End Select
                        End Select
                End Select
                ' rc is raised once per stage, before the append, so it ends equal to the number
                ' of data rows written, headings excluded.
                rc += 1
                ' The seven cells go out in the same order as the heading columns. Slots left as
                ' Nothing by an unmatched branch are passed through as they are.
                Call AutoReportModule.AppendValues(RowValues(0), 0, RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, Report, "", 0)
            Next j
            ' A footer is added only when WhatStudy < StageCount, the same condition under which
            ' the stage labels above got their suffix.
            If WhatStudy < StageCount Then
                Call AutoReportModule.AddFooterText(StringTable.ReadString(1122319), 0, Report, 0)
            End If
        Else
            i = 0
            i = 1
            ' Notice path: a title, a blank line and one message line. No table is built and rc is
            ' left untouched.
            Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(794564), 0, Report)
            ' This overload takes only the text, with no number. The empty string gives a spacer
            ' line before the message.
            Call AutoReportModule.AppendFormattedNumber("", 0, Report, 3)
            Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123280), 0, Report, 3)
        End If

        ' Runs after either branch, so the layout settings apply to whatever content was written
        ' above.
        Call AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub


End Class
End Namespace
