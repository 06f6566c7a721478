' Writes one table section into the shared _output report. The section opens with a heading that
' shows the current value and names from the first look. It then has one row per look, giving
' information fraction, incremental and cumulative spending, a nominal level, and incremental and
' cumulative percentages, all taken from look Test. Which arrays fill each row depends on GSDesign
' of look 0, on Type, and on BE.TestDirection of look Test. When StageMode is non-zero a short
' title-and-message block replaces the table. Both paths end with one ApplyKeepTogetherLayout
' call, and on the table path Ctr returns the number of rows written.
Imports RENLEVO
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissonsSM
    ''' <summary>
    ''' Type picks the section label and whether BE, BH or the Tot arrays are shown (0 to 3). Test
    ''' indexes the look whose data fills every row and is also the point after which rows are
    ''' marked. Ctr is reset here and handed back as the row count, for example 4 when _lookCount is
    ''' 4.
    ''' </summary>
    Private Sub AppendSpendingReport(ByVal Type As Integer, ByVal Test As Integer, ByRef Ctr As Integer)
        Dim i As Integer
        Dim j As Integer
        Dim Title1() As String
        Dim Title2() As String
        Dim Title3() As String
        Dim Title4() As String

        ' Only StageMode 0 produces the table; any other value goes to the message branch, which
        ' leaves Ctr as the caller passed it.
        If StageMode = 0 Then

            ' i and Ctr both start at zero so the heading block below runs on the first pass;
            ' after that i is 1 and Ctr is positive, so the heading is written once per call,
            ' above row 1.
            i = 0
            Ctr = 0
            ' Sets the zeroth cumulative entry of BE on look Test to 0.0; the loop starts at 1, so
            ' that entry is never printed here, but this write changes the shared look data before
            ' any row is read.
            _looks(Test).BE.LoSpentCum(0) = 0.0#
            ' One row per look from 1 to _lookCount inclusive; if _lookCount is below 1 the body
            ' never runs, so neither heading nor rows are written and Ctr stays 0, though the
            ' footer check and the layout call still run.
            For j = 1 To _lookCount
                ' Or evaluates both sides; with i set to 1 and Ctr raised after each row, the
                ' condition is true only when j is 1.
                If Ctr = 0 Or i = 0 Then

                    i = 1

                    'Print Section ID
                    Select Case Type
                        ' Each Type has its own title string with the Test number appended; a Type
                        ' outside 0 to 3 writes no title, but the rest of the heading still
                        ' follows.
                        Case 0
                            Call SetReportTitleOnly(StringTable.ReadString(1122618) + Test.ToString(), 0, _output)
                        Case 1
                            Call SetReportTitleOnly(StringTable.ReadString(1122667) + Test.ToString(), 0, _output)
                        Case 2
                            Call SetReportTitleOnly(StringTable.ReadString(1122764) + Test.ToString(), 0, _output)
                        Case 3
                            Call SetReportTitleOnly(StringTable.ReadString(1122861) + Test.ToString(), 0, _output)
                    End Select
                    ' The current value is shown with PowerFormat, the same format used for the
                    ' spending columns below.
                    Call AppendFormattedNumber(StringTable.ReadString(1122968), 0, ListSamples.FormatNumberValue(_currentValue, PowerFormat), 0, _output, 3)

                    ' Names always come from look 0, not from look Test; Type 3 writes both the BE
                    ' and BH names on two lines, Types 0 and 1 use the BE name under different
                    ' labels, and Type 2 uses the BH name.
                    Select Case Type
                        Case 0
                            Call AppendFormattedNumber(StringTable.ReadString(1123019), 0, _looks(0).BE.Name, 0, _output, 3)
                        Case 1
                            Call AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, _output, 3)
                        Case 2
                            Call AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, _output, 3)
                        Case 3
                            Call AppendFormattedNumber(StringTable.ReadString(1123056), 0, _looks(0).BE.Name, 0, _output, 3)
                            Call AppendFormattedNumber(StringTable.ReadString(1123123), 0, _looks(0).BH.Name, 0, _output, 3)
                    End Select

                    ' Four header lines of 13 strings each; only the first seven entries of each
                    ' are passed to Invoke, matching the seven cells _row(0) to _row(6), so the
                    ' trailing empty strings are never written.
                    Title1 = New String() {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), _
                                           StringTable.ReadString(294841), StringTable.ReadString(1122165), StringTable.ReadString(294841), _
                                           StringTable.ReadString(941689), "", "", "", "", "", ""}
                    Title2 = New String() {StringTable.ReadString(525666), StringTable.ReadString(294841), StringTable.ReadString(294841), _
                                           StringTable.ReadString(294841), StringTable.ReadString(1122186), StringTable.ReadString(1123190), _
                                           StringTable.ReadString(1123213), "", "", "", "", "", ""}
                    Title3 = New String() {StringTable.ReadString(525666), StringTable.ReadString(193437), StringTable.ReadString(193460), _
                                           StringTable.ReadString(1123213), StringTable.ReadString(1122228), StringTable.ReadString(193460), _
                                           StringTable.ReadString(1123190), "", "", "", "", "", ""}
                    Title4 = New String() {StringTable.ReadString(193426), StringTable.ReadString(1122249), StringTable.ReadString(1123236), _
                                           StringTable.ReadString(193460), StringTable.ReadString(1123259), StringTable.ReadString(1123236), _
                                           StringTable.ReadString(193460), "", "", "", "", "", ""}
                    ' The first header line is written only for designs 2, 3, 5, 6, 8 and 9; for
                    ' design 1, 4, 7 or any other value the header has three lines instead of
                    ' four.
                    Select Case _looks(0).GSDesign
                        Case 2, 3, 5, 6, 8, 9
                            Call Invoke(Title1(0), 0, Title1(1), 0, Title1(2), 0, Title1(3), 0, Title1(4), 0, Title1(5), 0, Title1(6), 0, _output)
                    End Select
                    ' The remaining three header lines are written for every design, in this fixed
                    ' order, before the first data row.
                    Call Invoke(Title2(0), 0, Title2(1), 0, Title2(2), 0, Title2(3), 0, Title2(4), 0, Title2(5), 0, Title2(6), 0, _output)
                    Call Invoke(Title3(0), 0, Title3(1), 0, Title3(2), 0, Title3(3), 0, Title3(4), 0, Title3(5), 0, Title3(6), 0, _output)
                    Call Invoke(Title4(0), 0, Title4(1), 0, Title4(2), 0, Title4(3), 0, Title4(4), 0, Title4(5), 0, Title4(6), 0, _output)

                End If
                ' ReDim without Preserve creates a fresh array of 11 slots, all Nothing, on every
                ' pass, so no value from the previous look carries into this row; only slots 0 to
                ' 6 are filled and written.
                ReDim _row(10)
                _row(0) = j.ToString()
                ' Looks numbered above Test get an extra marker string appended to their number;
                ' with Test 2 and _lookCount 4, rows 3 and 4 are marked while rows 1 and 2 are
                ' plain.
                If j > Test Then
                    _row(0) = _row(0) & StringTable.ReadString(1122314)
                End If
                ' Design is read from look 0 while all values come from look Test. Combinations
                ' not listed below, such as Type 0 under design 3, leave slots 1 to 6 as Nothing,
                ' yet the row is still counted and appended with only its look number.
                Select Case _looks(0).GSDesign
                    ' Design 1 shows BE's Lo series whatever Type and TestDirection are.
                    Case 1
                        ' Every branch formats InfoPropsAct with RatioFormat, spending amounts
                        ' with PowerFormat, the nominal level with _commentText and both
                        ' percentages with _fileNameText, so changing one column's format means
                        ' changing it in every branch.
                        _row(1) = ListSamples.FormatNumberValue(_looks(Test).InfoPropsAct(j), RatioFormat)
                        _row(2) = ListSamples.FormatNumberValue(_looks(Test).BE.LoSpentInc(j), PowerFormat)
                        _row(3) = ListSamples.FormatNumberValue(_looks(Test).BE.LoSpentCum(j), PowerFormat)
                        _row(4) = ListSamples.FormatNumberValue(_looks(Test).BE.NominalLevel(j), _commentText)
                        _row(5) = ListSamples.FormatNumberValue(_looks(Test).BE.LoSpentPctInc(j), _fileNameText)
                        _row(6) = ListSamples.FormatNumberValue(_looks(Test).BE.LoSpentPctCum(j), _fileNameText)
                    ' Design 2 shows BE's Tot series whatever Type and TestDirection are, with the
                    ' nominal level in column 4.
                    Case 2
                        _row(1) = ListSamples.FormatNumberValue(_looks(Test).InfoPropsAct(j), RatioFormat)
                        _row(2) = ListSamples.FormatNumberValue(_looks(Test).BE.TotSpentInc(j), PowerFormat)
                        _row(3) = ListSamples.FormatNumberValue(_looks(Test).BE.TotSpentCum(j), PowerFormat)
                        _row(4) = ListSamples.FormatNumberValue(_looks(Test).BE.NominalLevel(j), _commentText)
                        _row(5) = ListSamples.FormatNumberValue(_looks(Test).BE.TotSpentPctInc(j), _fileNameText)
                        _row(6) = ListSamples.FormatNumberValue(_looks(Test).BE.TotSpentPctCum(j), _fileNameText)
                    ' Design 3 here and designs 6 and 9 below use the same mapping: TestDirection
                    ' picks the Hi or Lo side, and Type picks BE, BH or the Tot series.
                    Case 3
                        ' TestDirection 1 pairs BE's Hi series with BH's Lo series, and
                        ' TestDirection 0 swaps to BE Lo and BH Hi; any other value leaves the
                        ' row's data columns empty.
                        Select Case _looks(Test).BE.TestDirection
                            Case 1
                                ' Type 0 has no case here, so under these designs its rows carry
                                ' only the look number.
                                Select Case Type
                                    Case 1
                                        _row(1) = ListSamples.FormatNumberValue(_looks(Test).InfoPropsAct(j), RatioFormat)
                                        _row(2) = ListSamples.FormatNumberValue(_looks(Test).BE.HiSpentInc(j), PowerFormat)
                                        _row(3) = ListSamples.FormatNumberValue(_looks(Test).BE.HiSpentCum(j), PowerFormat)
                                        _row(4) = ListSamples.FormatNumberValue(_looks(Test).BE.NominalLevel(j), _commentText)
                                        _row(5) = ListSamples.FormatNumberValue(_looks(Test).BE.HiSpentPctInc(j), _fileNameText)
                                        _row(6) = ListSamples.FormatNumberValue(_looks(Test).BE.HiSpentPctCum(j), _fileNameText)
                                    Case 2
                                        _row(1) = ListSamples.FormatNumberValue(_looks(Test).InfoPropsAct(j), RatioFormat)
                                        _row(2) = ListSamples.FormatNumberValue(_looks(Test).BH.LoSpentInc(j), PowerFormat)
                                        _row(3) = ListSamples.FormatNumberValue(_looks(Test).BH.LoSpentCum(j), PowerFormat)
                                        _row(4) = ListSamples.FormatNumberValue(_looks(Test).BH.NominalLevel(j), _commentText)
                                        _row(5) = ListSamples.FormatNumberValue(_looks(Test).BH.LoSpentPctInc(j), _fileNameText)
                                        _row(6) = ListSamples.FormatNumberValue(_looks(Test).BH.LoSpentPctCum(j), _fileNameText)
                                    Case 3
                                        _row(1) = ListSamples.FormatNumberValue(_looks(Test).InfoPropsAct(j), RatioFormat)
                                        _row(2) = ListSamples.FormatNumberValue(_looks(Test).BE.TotSpentInc(j), PowerFormat)
                                        _row(3) = ListSamples.FormatNumberValue(_looks(Test).BE.TotSpentCum(j), PowerFormat)
                                        ' With the Tot series no per-look nominal level is
                                        ' printed. Row 1 gets a fixed string from the table and
                                        ' every later row gets an empty column 4; the Case 2 and
                                        ' Case Else branches give the same result.
                                        Select Case j
                                            Case 1
                                                _row(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _row(4) = ""
                                            Case Else
                                                _row(4) = ""
                                        End Select
                                        _row(5) = ListSamples.FormatNumberValue(_looks(Test).BE.TotSpentPctInc(j), _fileNameText)
                                        _row(6) = ListSamples.FormatNumberValue(_looks(Test).BE.TotSpentPctCum(j), _fileNameText)
                                End Select
                            ' Mirror of the direction-1 block: BE switches to its Lo series and BH
                            ' to its Hi series, while Type 3 stays on BE's Tot series.
                            Case 0
                                Select Case Type
                                    Case 1
                                        _row(1) = ListSamples.FormatNumberValue(_looks(Test).InfoPropsAct(j), RatioFormat)
                                        _row(2) = ListSamples.FormatNumberValue(_looks(Test).BE.LoSpentInc(j), PowerFormat)
                                        _row(3) = ListSamples.FormatNumberValue(_looks(Test).BE.LoSpentCum(j), PowerFormat)
                                        _row(4) = ListSamples.FormatNumberValue(_looks(Test).BE.NominalLevel(j), _commentText)
                                        _row(5) = ListSamples.FormatNumberValue(_looks(Test).BE.LoSpentPctInc(j), _fileNameText)
                                        _row(6) = ListSamples.FormatNumberValue(_looks(Test).BE.LoSpentPctCum(j), _fileNameText)
                                    Case 2
                                        _row(1) = ListSamples.FormatNumberValue(_looks(Test).InfoPropsAct(j), RatioFormat)
                                        _row(2) = ListSamples.FormatNumberValue(_looks(Test).BH.HiSpentInc(j), PowerFormat)
                                        _row(3) = ListSamples.FormatNumberValue(_looks(Test).BH.HiSpentCum(j), PowerFormat)
                                        _row(4) = ListSamples.FormatNumberValue(_looks(Test).BH.NominalLevel(j), _commentText)
                                        _row(5) = ListSamples.FormatNumberValue(_looks(Test).BH.HiSpentPctInc(j), _fileNameText)
                                        _row(6) = ListSamples.FormatNumberValue(_looks(Test).BH.HiSpentPctCum(j), _fileNameText)
                                    Case 3
                                        _row(1) = ListSamples.FormatNumberValue(_looks(Test).InfoPropsAct(j), RatioFormat)
                                        _row(2) = ListSamples.FormatNumberValue(_looks(Test).BE.TotSpentInc(j), PowerFormat)
                                        _row(3) = ListSamples.FormatNumberValue(_looks(Test).BE.TotSpentCum(j), PowerFormat)
                                        Select Case j
                                            Case 1
                                                _row(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _row(4) = ""
                                            Case Else
                                                _row(4) = ""
                                        End Select
                                        _row(5) = ListSamples.FormatNumberValue(_looks(Test).BE.TotSpentPctInc(j), _fileNameText)
                                        _row(6) = ListSamples.FormatNumberValue(_looks(Test).BE.TotSpentPctCum(j), _fileNameText)
                                End Select
                        End Select
                    ' Designs 4 and 7 fill rows only for Type 0, taking BE's Hi series under
                    ' TestDirection 1 and its Lo series under TestDirection 0; Types 1 to 3 get
                    ' empty data columns.
                    Case 4, 7
                        Select Case _looks(Test).BE.TestDirection
                            Case 1
                                Select Case Type
                                    Case 0
                                        _row(1) = ListSamples.FormatNumberValue(_looks(Test).InfoPropsAct(j), RatioFormat)
                                        _row(2) = ListSamples.FormatNumberValue(_looks(Test).BE.HiSpentInc(j), PowerFormat)
                                        _row(3) = ListSamples.FormatNumberValue(_looks(Test).BE.HiSpentCum(j), PowerFormat)
                                        _row(4) = ListSamples.FormatNumberValue(_looks(Test).BE.NominalLevel(j), _commentText)
                                        _row(5) = ListSamples.FormatNumberValue(_looks(Test).BE.HiSpentPctInc(j), _fileNameText)
                                        _row(6) = ListSamples.FormatNumberValue(_looks(Test).BE.HiSpentPctCum(j), _fileNameText)
                                End Select
                            Case 0
                                Select Case Type
                                    Case 0
                                        _row(1) = ListSamples.FormatNumberValue(_looks(Test).InfoPropsAct(j), RatioFormat)
                                        _row(2) = ListSamples.FormatNumberValue(_looks(Test).BE.LoSpentInc(j), PowerFormat)
                                        _row(3) = ListSamples.FormatNumberValue(_looks(Test).BE.LoSpentCum(j), PowerFormat)
                                        _row(4) = ListSamples.FormatNumberValue(_looks(Test).BE.NominalLevel(j), _commentText)
                                        _row(5) = ListSamples.FormatNumberValue(_looks(Test).BE.LoSpentPctInc(j), _fileNameText)
                                        _row(6) = ListSamples.FormatNumberValue(_looks(Test).BE.LoSpentPctCum(j), _fileNameText)
                                End Select
                        End Select
                    ' Designs 5 and 8 always show BE's Tot series, including its nominal level,
                    ' with no dependence on Type or TestDirection.
                    Case 5, 8
                        _row(1) = ListSamples.FormatNumberValue(_looks(Test).InfoPropsAct(j), RatioFormat)
                        _row(2) = ListSamples.FormatNumberValue(_looks(Test).BE.TotSpentInc(j), PowerFormat)
                        _row(3) = ListSamples.FormatNumberValue(_looks(Test).BE.TotSpentCum(j), PowerFormat)
                        _row(4) = ListSamples.FormatNumberValue(_looks(Test).BE.NominalLevel(j), _commentText)
                        _row(5) = ListSamples.FormatNumberValue(_looks(Test).BE.TotSpentPctInc(j), _fileNameText)
                        _row(6) = ListSamples.FormatNumberValue(_looks(Test).BE.TotSpentPctCum(j), _fileNameText)
                    ' Same selection as design 3, including the fixed column-4 text on row 1 for
                    ' Type 3.
                    Case 6, 9
                        Select Case _looks(Test).BE.TestDirection
                            Case 1
                                Select Case Type
                                    Case 1
                                        _row(1) = ListSamples.FormatNumberValue(_looks(Test).InfoPropsAct(j), RatioFormat)
                                        _row(2) = ListSamples.FormatNumberValue(_looks(Test).BE.HiSpentInc(j), PowerFormat)
                                        _row(3) = ListSamples.FormatNumberValue(_looks(Test).BE.HiSpentCum(j), PowerFormat)
                                        _row(4) = ListSamples.FormatNumberValue(_looks(Test).BE.NominalLevel(j), _commentText)
                                        _row(5) = ListSamples.FormatNumberValue(_looks(Test).BE.HiSpentPctInc(j), _fileNameText)
                                        _row(6) = ListSamples.FormatNumberValue(_looks(Test).BE.HiSpentPctCum(j), _fileNameText)
                                    Case 2
                                        _row(1) = ListSamples.FormatNumberValue(_looks(Test).InfoPropsAct(j), RatioFormat)
                                        _row(2) = ListSamples.FormatNumberValue(_looks(Test).BH.LoSpentInc(j), PowerFormat)
                                        _row(3) = ListSamples.FormatNumberValue(_looks(Test).BH.LoSpentCum(j), PowerFormat)
                                        _row(4) = ListSamples.FormatNumberValue(_looks(Test).BH.NominalLevel(j), _commentText)
                                        _row(5) = ListSamples.FormatNumberValue(_looks(Test).BH.LoSpentPctInc(j), _fileNameText)
                                        _row(6) = ListSamples.FormatNumberValue(_looks(Test).BH.LoSpentPctCum(j), _fileNameText)
                                    Case 3
                                        _row(1) = ListSamples.FormatNumberValue(_looks(Test).InfoPropsAct(j), RatioFormat)
                                        _row(2) = ListSamples.FormatNumberValue(_looks(Test).BE.TotSpentInc(j), PowerFormat)
                                        _row(3) = ListSamples.FormatNumberValue(_looks(Test).BE.TotSpentCum(j), PowerFormat)
                                        Select Case j
                                            Case 1
                                                _row(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _row(4) = ""
                                            Case Else
                                                _row(4) = ""
                                        End Select
                                        _row(5) = ListSamples.FormatNumberValue(_looks(Test).BE.TotSpentPctInc(j), _fileNameText)
                                        _row(6) = ListSamples.FormatNumberValue(_looks(Test).BE.TotSpentPctCum(j), _fileNameText)
                                End Select
                            Case 0
                                Select Case Type
                                    Case 1
                                        _row(1) = ListSamples.FormatNumberValue(_looks(Test).InfoPropsAct(j), RatioFormat)
                                        _row(2) = ListSamples.FormatNumberValue(_looks(Test).BE.LoSpentInc(j), PowerFormat)
                                        _row(3) = ListSamples.FormatNumberValue(_looks(Test).BE.LoSpentCum(j), PowerFormat)
                                        _row(4) = ListSamples.FormatNumberValue(_looks(Test).BE.NominalLevel(j), _commentText)
                                        _row(5) = ListSamples.FormatNumberValue(_looks(Test).BE.LoSpentPctInc(j), _fileNameText)
                                        _row(6) = ListSamples.FormatNumberValue(_looks(Test).BE.LoSpentPctCum(j), _fileNameText)
                                    Case 2
                                        _row(1) = ListSamples.FormatNumberValue(_looks(Test).InfoPropsAct(j), RatioFormat)
                                        _row(2) = ListSamples.FormatNumberValue(_looks(Test).BH.HiSpentInc(j), PowerFormat)
                                        _row(3) = ListSamples.FormatNumberValue(_looks(Test).BH.HiSpentCum(j), PowerFormat)
                                        _row(4) = ListSamples.FormatNumberValue(_looks(Test).BH.NominalLevel(j), _commentText)
                                        _row(5) = ListSamples.FormatNumberValue(_looks(Test).BH.HiSpentPctInc(j), _fileNameText)
                                        _row(6) = ListSamples.FormatNumberValue(_looks(Test).BH.HiSpentPctCum(j), _fileNameText)
                                    Case 3
                                        _row(1) = ListSamples.FormatNumberValue(_looks(Test).InfoPropsAct(j), RatioFormat)
                                        _row(2) = ListSamples.FormatNumberValue(_looks(Test).BE.TotSpentInc(j), PowerFormat)
                                        _row(3) = ListSamples.FormatNumberValue(_looks(Test).BE.TotSpentCum(j), PowerFormat)
                                        Select Case j
                                            Case 1
                                                _row(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _row(4) = ""
                                            Case Else
                                                _row(4) = ""
                                        End Select
                                        _row(5) = ListSamples.FormatNumberValue(_looks(Test).BE.TotSpentPctInc(j), _fileNameText)
                                        _row(6) = ListSamples.FormatNumberValue(_looks(Test).BE.TotSpentPctCum(j), _fileNameText)
                                End Select
                        End Select
                End Select

                ' Counted after the row is built and before it is written, so Ctr ends equal to
                ' the number of rows appended, including rows whose data columns were left empty.
                Ctr = Ctr + 1
                ' The seven cells are written in column order; the trailing empty string and zero
                ' are passed as constants on every row.
                Call AppendValues(_row(0), 0, _row(1), 0, _row(2), 0, _row(3), 0, _row(4), 0, _row(5), 0, _row(6), 0, _output, "", 0)
            Next j
            ' The footer text is added only when some looks lie beyond Test, which are the rows
            ' marked above; with Test equal to or above _lookCount no footer appears.
            If Test < _lookCount Then
                Call AddFooterText(StringTable.ReadString(1122319), 0, _output, 0)
            End If

        Else
            ' A non-zero StageMode writes a general title, an empty line and then a single message
            ' line instead of the table; Type and Test are not used on this path.
            Call SetReportTitleOnly(StringTable.ReadString(794564), 0, _output)
            Call AppendFormattedNumber("", 0, _output, 3)
            Call AppendFormattedNumber(StringTable.ReadString(1123280), 0, _output, 3)
        End If

        ' Runs after both branches, so the block just appended, whether table or message, gets the
        ' same layout call with MatrixPrintHelpers.Defaults.Center and the same fixed numeric
        ' arguments.
        Call ApplyKeepTogetherLayout(_output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

End Class
End Namespace
