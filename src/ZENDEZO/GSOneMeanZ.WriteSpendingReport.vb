' Builds one report page for look k in the shared _report: a spending table when _printMode is 0,
' otherwise a short message page. In table mode a heading block is written once. Then one row
' follows for each group from 1 to _groupCount, with value columns taken from the BE or BH
' spending arrays of _looks(k). Which arrays are used depends on _looks(0).GSDesign,
' _looks(k).BE.TestDirection and Task. The number of rows written goes back to the caller through
' nr, and both branches end with the same keep-together layout call on _report.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZ


    'GROUP SEQUENTIAL
    '***************************************************************************************************************
    Private Sub WriteSpendingReport(ByVal Task As Integer, ByVal k As Integer, ByRef nr As Integer)
        ' Set to 1 once the heading block has been written, so together with nr it keeps the
        ' heading from being repeated for later groups.
        Dim GroupHead As Integer
        Dim i As Integer

        ' Four heading rows with 13 entries each, of which only the first seven are passed on,
        ' matching the seven cells (_cells(0) to _cells(6)) of every data row.
        Dim SubHead1() As String
        Dim SubHead2() As String
        Dim SubHead3() As String
        Dim SubHead4() As String

        Dim TermRows As Integer

        ' Mode 0 produces the table; any other value skips straight to the short message page in
        ' the Else branch.
        If _printMode = 0 Then

            GroupHead = 0

            ' The caller's incoming nr is discarded; after the loop nr equals _groupCount, or
            ' stays 0 when _groupCount is below 1, in which case no heading and no rows are
            ' written.
            nr = 0

            ' Writes zero into slot 0 of look k's BE low cumulative array; the rows below read
            ' only slots 1 to _groupCount, so this value is not printed here but remains in
            ' _looks(k) for any later reader.
            _looks(k).BE.LoSpentCum(0) = 0

            For i = 1 To _groupCount

                ' GroupHead becomes 1 here and nr becomes 1 after the first row, so this block
                ' runs only before row 1; the non-short-circuit Or is harmless because both sides
                ' are plain integer comparisons.
                If nr = 0 Or GroupHead = 0 Then
                    GroupHead = 1
                    ' The title text is picked by Task and has k appended as text, so look 2 gets
                    ' the chosen title followed by "2"; a Task outside 0 to 3 gets no title but
                    ' still gets the rest of the heading.
                    Select Case Task
                        Case 0
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122618) & k.ToString, 0, _report)
                        Case 1
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122667) & k.ToString, 0, _report)
                        Case 2
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122764) & k.ToString, 0, _report)
                        Case 3
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122861) & k.ToString, 0, _report)
                    End Select

                    ' The reference value is printed with ReferenceFormat, the same format later
                    ' used for the incremental and cumulative spent columns.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1122968), 0, ListSamples.FormatNumberValue(ReferenceValue, ReferenceFormat), 0, _report, 3)

                    ' Names come from look 0, not look k: Task 2 lists only the BH name, Task 3
                    ' lists both BE and BH, and Tasks 0 and 1 list the BE name.
                    Select Case Task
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

                    ' The four arrays are written top to bottom as stacked heading lines, and
                    ' their seven positions line up with the group, information, incremental,
                    ' cumulative, nominal-level and two percentage columns filled per row.
                    SubHead1 = New String() {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122165), StringTable.ReadString(294841), StringTable.ReadString(941689), "", "", "", "", "", ""}

                    SubHead2 = New String() {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(294841), StringTable.ReadString(1122186), StringTable.ReadString(1123190), StringTable.ReadString(1123213), "", "", "", "", "", ""}

                    SubHead3 = New String() {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193460), StringTable.ReadString(1123213), StringTable.ReadString(1122228), StringTable.ReadString(193460), StringTable.ReadString(1123190), "", "", "", "", "", ""}

                    SubHead4 = New String() {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1123236), StringTable.ReadString(193460), StringTable.ReadString(1123259), StringTable.ReadString(1123236), StringTable.ReadString(193460), "", "", "", "", "", ""}

                    ' The extra top heading line appears only for designs 2, 3, 5, 6, 8 and 9, the
                    ' designs whose branches below can fill total-spent columns; designs 1, 4 and
                    ' 7 start at SubHead2.
                    Select Case _looks(0).GSDesign
                        Case 2, 3, 5, 6, 8, 9
                            AutoReportModule.Invoke(SubHead1(0), 0, SubHead1(1), 0, SubHead1(2), 0, SubHead1(3), 0, SubHead1(4), 0, SubHead1(5), 0, SubHead1(6), 0, _report)
                    End Select

                    ' These three heading lines are written for every design.
                    AutoReportModule.Invoke(SubHead2(0), 0, SubHead2(1), 0, SubHead2(2), 0, SubHead2(3), 0, SubHead2(4), 0, SubHead2(5), 0, SubHead2(6), 0, _report)
                    AutoReportModule.Invoke(SubHead3(0), 0, SubHead3(1), 0, SubHead3(2), 0, SubHead3(3), 0, SubHead3(4), 0, SubHead3(5), 0, SubHead3(6), 0, _report)
                    AutoReportModule.Invoke(SubHead4(0), 0, SubHead4(1), 0, SubHead4(2), 0, SubHead4(3), 0, SubHead4(4), 0, SubHead4(5), 0, SubHead4(6), 0, _report)


                End If
                ' ReDim without Preserve gives a fresh 11-slot array of Nothing each row, so a
                ' column left unfilled by the branch below prints empty instead of repeating the
                ' previous row's value; slots 7 to 10 are never used.
                ReDim _cells(10)
                _cells(0) = i.ToString
                ' Groups beyond look k get a suffix; with _groupCount 4 and k 2, rows 3 and 4 are
                ' marked and rows 1 and 2 are not.
                If i > k Then _cells(0) &= StringTable.ReadString(1122314)

                ' Every filled row uses the same layout: information in PropsActFormat,
                ' incremental and cumulative spent in ReferenceFormat, nominal level in LabelTwo,
                ' and both percentages in DescriptionText. A design, direction or Task with no
                ' matching case leaves cells 1 to 6 empty, so only the group number shows.
                Select Case _looks(0).GSDesign
                    ' Design 1 reads the BE low arrays whatever Task and TestDirection are.
                    Case 1
                        _cells(1) = ListSamples.FormatNumberValue(_looks(k).InfoPropsAct(i), PropsActFormat)
                        _cells(2) = ListSamples.FormatNumberValue(_looks(k).BE.LoSpentInc(i), ReferenceFormat)
                        _cells(3) = ListSamples.FormatNumberValue(_looks(k).BE.LoSpentCum(i), ReferenceFormat)
                        _cells(4) = ListSamples.FormatNumberValue(_looks(k).BE.NominalLevel(i), LabelTwo)
                        _cells(5) = ListSamples.FormatNumberValue(_looks(k).BE.LoSpentPctInc(i), DescriptionText)
                        _cells(6) = ListSamples.FormatNumberValue(_looks(k).BE.LoSpentPctCum(i), DescriptionText)

                    ' Design 2 reads the BE total arrays whatever Task and TestDirection are.
                    Case 2
                        _cells(1) = ListSamples.FormatNumberValue(_looks(k).InfoPropsAct(i), PropsActFormat)
                        _cells(2) = ListSamples.FormatNumberValue(_looks(k).BE.TotSpentInc(i), ReferenceFormat)
                        _cells(3) = ListSamples.FormatNumberValue(_looks(k).BE.TotSpentCum(i), ReferenceFormat)
                        _cells(4) = ListSamples.FormatNumberValue(_looks(k).BE.NominalLevel(i), LabelTwo)
                        _cells(5) = ListSamples.FormatNumberValue(_looks(k).BE.TotSpentPctInc(i), DescriptionText)
                        _cells(6) = ListSamples.FormatNumberValue(_looks(k).BE.TotSpentPctCum(i), DescriptionText)

                    ' Design 3 picks arrays by direction first, then Task; Task 0 has no case
                    ' here, so its rows carry only the group number.
                    Case 3
                        ' With direction 1, Task 1 reads BE high, Task 2 reads BH low and Task 3
                        ' reads BE total; direction 0 swaps high and low for Tasks 1 and 2 and
                        ' keeps Task 3 unchanged.
                        Select Case _looks(k).BE.TestDirection
                            Case 1
                                Select Case Task
                                    Case 1
                                        _cells(1) = ListSamples.FormatNumberValue(_looks(k).InfoPropsAct(i), PropsActFormat)
                                        _cells(2) = ListSamples.FormatNumberValue(_looks(k).BE.HiSpentInc(i), ReferenceFormat)
                                        _cells(3) = ListSamples.FormatNumberValue(_looks(k).BE.HiSpentCum(i), ReferenceFormat)
                                        _cells(4) = ListSamples.FormatNumberValue(_looks(k).BE.NominalLevel(i), LabelTwo)
                                        _cells(5) = ListSamples.FormatNumberValue(_looks(k).BE.HiSpentPctInc(i), DescriptionText)
                                        _cells(6) = ListSamples.FormatNumberValue(_looks(k).BE.HiSpentPctCum(i), DescriptionText)
                                    Case 2
                                        _cells(1) = ListSamples.FormatNumberValue(_looks(k).InfoPropsAct(i), PropsActFormat)
                                        _cells(2) = ListSamples.FormatNumberValue(_looks(k).BH.LoSpentInc(i), ReferenceFormat)
                                        _cells(3) = ListSamples.FormatNumberValue(_looks(k).BH.LoSpentCum(i), ReferenceFormat)
                                        _cells(4) = ListSamples.FormatNumberValue(_looks(k).BH.NominalLevel(i), LabelTwo)
                                        _cells(5) = ListSamples.FormatNumberValue(_looks(k).BH.LoSpentPctInc(i), DescriptionText)
                                        _cells(6) = ListSamples.FormatNumberValue(_looks(k).BH.LoSpentPctCum(i), DescriptionText)
                                    Case 3
                                        _cells(1) = ListSamples.FormatNumberValue(_looks(k).InfoPropsAct(i), PropsActFormat)
                                        _cells(2) = ListSamples.FormatNumberValue(_looks(k).BE.TotSpentInc(i), ReferenceFormat)
                                        _cells(3) = ListSamples.FormatNumberValue(_looks(k).BE.TotSpentCum(i), ReferenceFormat)
                                        ' For Task 3 the nominal-level column holds a fixed string
                                        ' on row 1 only; Case 2 and Case Else both blank it, so
                                        ' every later row shows nothing there.
                                        Select Case i
                                            Case 1
                                                _cells(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _cells(4) = ""
                                            Case Else
                                                _cells(4) = ""
                                        End Select
                                        _cells(5) = ListSamples.FormatNumberValue(_looks(k).BE.TotSpentPctInc(i), DescriptionText)
                                        _cells(6) = ListSamples.FormatNumberValue(_looks(k).BE.TotSpentPctCum(i), DescriptionText)
                                End Select
                            ' Mirror of direction 1: Task 1 now reads BE low and Task 2 reads BH
                            ' high, while Task 3 keeps the same total columns and row-1-only
                            ' label.
                            Case 0
                                Select Case Task
                                    Case 1
                                        _cells(1) = ListSamples.FormatNumberValue(_looks(k).InfoPropsAct(i), PropsActFormat)
                                        _cells(2) = ListSamples.FormatNumberValue(_looks(k).BE.LoSpentInc(i), ReferenceFormat)
                                        _cells(3) = ListSamples.FormatNumberValue(_looks(k).BE.LoSpentCum(i), ReferenceFormat)
                                        _cells(4) = ListSamples.FormatNumberValue(_looks(k).BE.NominalLevel(i), LabelTwo)
                                        _cells(5) = ListSamples.FormatNumberValue(_looks(k).BE.LoSpentPctInc(i), DescriptionText)
                                        _cells(6) = ListSamples.FormatNumberValue(_looks(k).BE.LoSpentPctCum(i), DescriptionText)
                                    Case 2
                                        _cells(1) = ListSamples.FormatNumberValue(_looks(k).InfoPropsAct(i), PropsActFormat)
                                        _cells(2) = ListSamples.FormatNumberValue(_looks(k).BH.HiSpentInc(i), ReferenceFormat)
                                        _cells(3) = ListSamples.FormatNumberValue(_looks(k).BH.HiSpentCum(i), ReferenceFormat)
                                        _cells(4) = ListSamples.FormatNumberValue(_looks(k).BH.NominalLevel(i), LabelTwo)
                                        _cells(5) = ListSamples.FormatNumberValue(_looks(k).BH.HiSpentPctInc(i), DescriptionText)
                                        _cells(6) = ListSamples.FormatNumberValue(_looks(k).BH.HiSpentPctCum(i), DescriptionText)
                                    Case 3
                                        _cells(1) = ListSamples.FormatNumberValue(_looks(k).InfoPropsAct(i), PropsActFormat)
                                        _cells(2) = ListSamples.FormatNumberValue(_looks(k).BE.TotSpentInc(i), ReferenceFormat)
                                        _cells(3) = ListSamples.FormatNumberValue(_looks(k).BE.TotSpentCum(i), ReferenceFormat)
                                        Select Case i
                                            Case 1
                                                _cells(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _cells(4) = ""
                                            Case Else
                                                _cells(4) = ""
                                        End Select
                                        _cells(5) = ListSamples.FormatNumberValue(_looks(k).BE.TotSpentPctInc(i), DescriptionText)
                                        _cells(6) = ListSamples.FormatNumberValue(_looks(k).BE.TotSpentPctCum(i), DescriptionText)
                                End Select
                        End Select
                    ' Designs 4 and 7 fill rows only for Task 0, reading BE high when direction is
                    ' 1 and BE low when it is 0; any other Task or direction leaves the value
                    ' cells empty.
                    Case 4, 7
                        Select Case _looks(k).BE.TestDirection
                            Case 1
                                Select Case Task
                                    Case 0
                                        _cells(1) = ListSamples.FormatNumberValue(_looks(k).InfoPropsAct(i), PropsActFormat)
                                        _cells(2) = ListSamples.FormatNumberValue(_looks(k).BE.HiSpentInc(i), ReferenceFormat)
                                        _cells(3) = ListSamples.FormatNumberValue(_looks(k).BE.HiSpentCum(i), ReferenceFormat)
                                        _cells(4) = ListSamples.FormatNumberValue(_looks(k).BE.NominalLevel(i), LabelTwo)
                                        _cells(5) = ListSamples.FormatNumberValue(_looks(k).BE.HiSpentPctInc(i), DescriptionText)
                                        _cells(6) = ListSamples.FormatNumberValue(_looks(k).BE.HiSpentPctCum(i), DescriptionText)
                                End Select
                            Case 0
                                Select Case Task
                                    Case 0
                                        _cells(1) = ListSamples.FormatNumberValue(_looks(k).InfoPropsAct(i), PropsActFormat)
                                        _cells(2) = ListSamples.FormatNumberValue(_looks(k).BE.LoSpentInc(i), ReferenceFormat)
                                        _cells(3) = ListSamples.FormatNumberValue(_looks(k).BE.LoSpentCum(i), ReferenceFormat)
                                        _cells(4) = ListSamples.FormatNumberValue(_looks(k).BE.NominalLevel(i), LabelTwo)
                                        _cells(5) = ListSamples.FormatNumberValue(_looks(k).BE.LoSpentPctInc(i), DescriptionText)
                                        _cells(6) = ListSamples.FormatNumberValue(_looks(k).BE.LoSpentPctCum(i), DescriptionText)
                                End Select
                        End Select
                    ' Designs 5 and 8 read the BE total arrays whatever Task and direction are,
                    ' with the real nominal level unlike the Task 3 total branches.
                    Case 5, 8
                        _cells(1) = ListSamples.FormatNumberValue(_looks(k).InfoPropsAct(i), PropsActFormat)
                        _cells(2) = ListSamples.FormatNumberValue(_looks(k).BE.TotSpentInc(i), ReferenceFormat)
                        _cells(3) = ListSamples.FormatNumberValue(_looks(k).BE.TotSpentCum(i), ReferenceFormat)
                        _cells(4) = ListSamples.FormatNumberValue(_looks(k).BE.NominalLevel(i), LabelTwo)
                        _cells(5) = ListSamples.FormatNumberValue(_looks(k).BE.TotSpentPctInc(i), DescriptionText)
                        _cells(6) = ListSamples.FormatNumberValue(_looks(k).BE.TotSpentPctCum(i), DescriptionText)

                    ' Designs 6 and 9 use exactly the same direction and Task selection as design
                    ' 3, including no case for Task 0.
                    Case 6, 9
                        Select Case _looks(k).BE.TestDirection
                            Case 1
                                Select Case Task
                                    Case 1
                                        _cells(1) = ListSamples.FormatNumberValue(_looks(k).InfoPropsAct(i), PropsActFormat)
                                        _cells(2) = ListSamples.FormatNumberValue(_looks(k).BE.HiSpentInc(i), ReferenceFormat)
                                        _cells(3) = ListSamples.FormatNumberValue(_looks(k).BE.HiSpentCum(i), ReferenceFormat)
                                        _cells(4) = ListSamples.FormatNumberValue(_looks(k).BE.NominalLevel(i), LabelTwo)
                                        _cells(5) = ListSamples.FormatNumberValue(_looks(k).BE.HiSpentPctInc(i), DescriptionText)
                                        _cells(6) = ListSamples.FormatNumberValue(_looks(k).BE.HiSpentPctCum(i), DescriptionText)
                                    Case 2
                                        _cells(1) = ListSamples.FormatNumberValue(_looks(k).InfoPropsAct(i), PropsActFormat)
                                        _cells(2) = ListSamples.FormatNumberValue(_looks(k).BH.LoSpentInc(i), ReferenceFormat)
                                        _cells(3) = ListSamples.FormatNumberValue(_looks(k).BH.LoSpentCum(i), ReferenceFormat)
                                        _cells(4) = ListSamples.FormatNumberValue(_looks(k).BH.NominalLevel(i), LabelTwo)
                                        _cells(5) = ListSamples.FormatNumberValue(_looks(k).BH.LoSpentPctInc(i), DescriptionText)
                                        _cells(6) = ListSamples.FormatNumberValue(_looks(k).BH.LoSpentPctCum(i), DescriptionText)
                                    Case 3
                                        _cells(1) = ListSamples.FormatNumberValue(_looks(k).InfoPropsAct(i), PropsActFormat)
                                        _cells(2) = ListSamples.FormatNumberValue(_looks(k).BE.TotSpentInc(i), ReferenceFormat)
                                        _cells(3) = ListSamples.FormatNumberValue(_looks(k).BE.TotSpentCum(i), ReferenceFormat)
                                        ' As in design 3, only row 1 receives the fixed label in
                                        ' the nominal-level column.
                                        Select Case i
                                            Case 1
                                                _cells(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _cells(4) = ""
                                            Case Else
                                                _cells(4) = ""
                                        End Select
                                        _cells(5) = ListSamples.FormatNumberValue(_looks(k).BE.TotSpentPctInc(i), DescriptionText)
                                        _cells(6) = ListSamples.FormatNumberValue(_looks(k).BE.TotSpentPctCum(i), DescriptionText)
                                End Select
                            Case 0
                                Select Case Task
                                    Case 1
                                        _cells(1) = ListSamples.FormatNumberValue(_looks(k).InfoPropsAct(i), PropsActFormat)
                                        _cells(2) = ListSamples.FormatNumberValue(_looks(k).BE.LoSpentInc(i), ReferenceFormat)
                                        _cells(3) = ListSamples.FormatNumberValue(_looks(k).BE.LoSpentCum(i), ReferenceFormat)
                                        _cells(4) = ListSamples.FormatNumberValue(_looks(k).BE.NominalLevel(i), LabelTwo)
                                        _cells(5) = ListSamples.FormatNumberValue(_looks(k).BE.LoSpentPctInc(i), DescriptionText)
                                        _cells(6) = ListSamples.FormatNumberValue(_looks(k).BE.LoSpentPctCum(i), DescriptionText)
                                    Case 2
                                        _cells(1) = ListSamples.FormatNumberValue(_looks(k).InfoPropsAct(i), PropsActFormat)
                                        _cells(2) = ListSamples.FormatNumberValue(_looks(k).BH.HiSpentInc(i), ReferenceFormat)
                                        _cells(3) = ListSamples.FormatNumberValue(_looks(k).BH.HiSpentCum(i), ReferenceFormat)
                                        _cells(4) = ListSamples.FormatNumberValue(_looks(k).BH.NominalLevel(i), LabelTwo)
                                        _cells(5) = ListSamples.FormatNumberValue(_looks(k).BH.HiSpentPctInc(i), DescriptionText)
                                        _cells(6) = ListSamples.FormatNumberValue(_looks(k).BH.HiSpentPctCum(i), DescriptionText)
                                    Case 3
                                        _cells(1) = ListSamples.FormatNumberValue(_looks(k).InfoPropsAct(i), PropsActFormat)
                                        _cells(2) = ListSamples.FormatNumberValue(_looks(k).BE.TotSpentInc(i), ReferenceFormat)
                                        _cells(3) = ListSamples.FormatNumberValue(_looks(k).BE.TotSpentCum(i), ReferenceFormat)
                                        ' Same row-1-only label rule as the direction 1 branch
                                        ' above.
                                        Select Case i
                                            Case 1
                                                _cells(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _cells(4) = ""
                                            Case Else
                                                _cells(4) = ""
                                        End Select
                                        _cells(5) = ListSamples.FormatNumberValue(_looks(k).BE.TotSpentPctInc(i), DescriptionText)
                                        _cells(6) = ListSamples.FormatNumberValue(_looks(k).BE.TotSpentPctCum(i), DescriptionText)
                                End Select
                        End Select
                End Select

                ' Incremented before the row is appended; this is what turns off the heading
                ' condition from the second group on, and it gives the caller its final row count.
                nr += 1
                ' Appends the seven cells as one table row; Nothing entries left by ReDim become
                ' empty cells.
                AutoReportModule.AppendValues(_cells(0), 0, _cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _cells(6), 0, _report, "", 0)
            Next i
            ' The footer appears exactly when some row carried the suffix, since a group above k
            ' exists only when k is below _groupCount; with _groupCount 3, k 2 gets a footer and k
            ' 3 does not.
            If k < _groupCount Then
                AutoReportModule.AddFooterText(StringTable.ReadString(1122319), 0, _report, 0)
            End If
        Else
            TermRows = 0
            TermRows = 1
            ' Non-table mode writes a title, a blank line and one message line; nr and _cells are
            ' left untouched, so the caller keeps its own nr value.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(794564), 0, _report)
            AutoReportModule.AppendFormattedNumber("", 0, _report, 3)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123280), 0, _report, 3)
        End If

        ' Runs after either branch, so the table page and the message page get identical centring,
        ' block kind, precision and the fixed spacing values passed here.
        AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub


End Class
End Namespace
