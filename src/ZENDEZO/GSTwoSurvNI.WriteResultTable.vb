' Writes the result table for look gs into the shared report _report. It adds a title and header
' block once, then one row for each look from 1 to LookCount, then a footer when some rows lie
' past gs. When SuppressDetails is nonzero it writes a short notice instead. rpt picks the title
' and the bound the rows come from. _looks(0).GSDesign and _looks(gs).BE.TestDirection pick the
' series shown: low, high or total spent, from BE or BH. Each row is staged in the class field
' _rowValues before it is appended, and crw reports back how many rows were written.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurvNI

    ''' <summary>
    ''' rpt is expected to be 0 to 3 and selects both the title text and which BE or BH series fills
    ''' the rows. gs indexes _looks and also marks where rows start getting a suffix. crw is ByRef:
    ''' the caller reads back the count of data rows written.
    ''' </summary>
    Private Sub WriteResultTable(ByVal rpt As Integer, _
                                 ByVal gs As Integer, _
                                 ByRef crw As Integer)
        ' Only a zero SuppressDetails produces the table. Any other value takes the Else branch,
        ' which leaves crw unchanged.
        If SuppressDetails = 0 Then
            ' crw2 is a local flag that becomes 1 once the header block has been written. Together
            ' with crw it keeps the header to the first pass of the loop.
            Dim crw2 As Integer = 0

            ' crw is reset here and then counts rows, so it ends equal to LookCount. For example,
            ' LookCount = 5 leaves crw = 5, and LookCount below 1 runs no rows, writes no header
            ' and leaves 0.
            crw = 0
            ' This writes slot 0 of look gs's BE low cumulative array before any row is built. The
            ' loop reads only indexes 1 through LookCount, so this slot is never printed here. The
            ' write changes state held in _looks(gs) that persists after this method returns.
            _looks(gs).BE.LoSpentCum(0) = 0

            ' There is one row per look, numbered from 1. Every array read below is indexed by i,
            ' so each BE or BH series must hold at least LookCount + 1 entries.
            For i As Integer = 1 To LookCount

                ' Both counters are 0 only on the first pass. After that crw2 is 1 and crw is at
                ' least 1, so the header block runs once per call. Because VB's Or evaluates both
                ' sides, either counter alone being 0 would trigger it.
                If (crw = 0 Or crw2 = 0) Then
                    crw2 = 1

                    ' The title is a table string for the chosen rpt followed by the look number.
                    ' An rpt outside 0 to 3 writes no title.
                    Select Case rpt
                        Case 0
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122618) & gs.ToString(), 0, _report)
                        Case 1
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122667) & gs.ToString(), 0, _report)
                        Case 2
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122764) & gs.ToString(), 0, _report)
                        Case 3
                            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1122861) & gs.ToString(), 0, _report)
                    End Select

                    ' This line is the same for every rpt. It shows RunningTotal formatted with
                    ' ValueFormat.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1122968), 0, _
                                                           ListSamples.FormatNumberValue(RunningTotal, ValueFormat), 0, _report, 3)

                    ' The bound names come from _looks(0), not _looks(gs). rpt 0 and 1 show BE's
                    ' name, rpt 2 shows BH's name, and rpt 3 shows both.
                    Select Case rpt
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

                    ' Each header array has 13 entries, but only indexes 0 to 6 are passed on.
                    ' That matches the seven columns every data row fills. In niHeader and
                    ' header1, columns 1 to 3 share the same string.
                    Dim niHeader As String() = {StringTable.ReadString(525666), StringTable.ReadString(294841), _
                                                StringTable.ReadString(294841), StringTable.ReadString(294841), _
                                                StringTable.ReadString(1122165), StringTable.ReadString(294841), _
                                                StringTable.ReadString(941689), "", "", "", "", "", ""}
                    Dim header1 As String() = {StringTable.ReadString(525666), StringTable.ReadString(294841), _
                                               StringTable.ReadString(294841), StringTable.ReadString(294841), _
                                               StringTable.ReadString(1122186), StringTable.ReadString(1123190), _
                                               StringTable.ReadString(1123213), "", "", "", "", "", ""}
                    Dim header2 As String() = {StringTable.ReadString(525666), StringTable.ReadString(193437), _
                                               StringTable.ReadString(193460), StringTable.ReadString(1123213), _
                                               StringTable.ReadString(1122228), StringTable.ReadString(193460), _
                                               StringTable.ReadString(1123190), "", "", "", "", "", ""}
                    Dim header3 As String() = {StringTable.ReadString(193426), StringTable.ReadString(1122249), _
                                               StringTable.ReadString(1123236), StringTable.ReadString(193460), _
                                               StringTable.ReadString(1123259), StringTable.ReadString(1123236), _
                                               StringTable.ReadString(193460), "", "", "", "", "", ""}

                    ' The extra top header row appears only for designs 2, 3, 5, 6, 8 and 9.
                    ' Designs 1, 4 and 7 start directly with header1.
                    Select Case _looks(0).GSDesign
                        Case 2, 3, 5, 6, 8, 9
                            AutoReportModule.Invoke(niHeader(0), 0, niHeader(1), 0, niHeader(2), 0, niHeader(3), 0, _
                                                    niHeader(4), 0, niHeader(5), 0, niHeader(6), 0, _report)
                    End Select

                    ' These three header rows are written for every design, in this order, so they
                    ' always sit directly above the data rows.
                    AutoReportModule.Invoke(header1(0), 0, header1(1), 0, header1(2), 0, header1(3), 0, _
                                            header1(4), 0, header1(5), 0, header1(6), 0, _report)
                    AutoReportModule.Invoke(header2(0), 0, header2(1), 0, header2(2), 0, header2(3), 0, _
                                            header2(4), 0, header2(5), 0, header2(6), 0, _report)
                    AutoReportModule.Invoke(header3(0), 0, header3(1), 0, header3(2), 0, header3(3), 0, _
                                            header3(4), 0, header3(5), 0, header3(6), 0, _report)
                End If
                ' A fresh 11-slot array is created for each row so that no value from the previous
                ' row carries over. Slots 0 to 6 are the ones sent to the report, and any of slots
                ' 1 to 6 not set below stays Nothing.
                _rowValues = New Object(10) {}
                _rowValues(0) = i.ToString()
                ' Rows for looks after gs get a suffix string. For example, with gs = 3 and
                ' LookCount = 5, rows 4 and 5 get the suffix and rows 1 to 3 do not.
                If i > gs Then
                    _rowValues(0) &= StringTable.ReadString(1122314)
                End If

                ' The design comes from _looks(0), while the values come from _looks(gs). Any
                ' design not listed here, or any unlisted rpt or TestDirection inside a case,
                ' leaves slots 1 to 6 as Nothing, so the row shows only its label.
                Select Case _looks(0).GSDesign
                    ' Column layout shared by every branch: 1 is InfoPropsAct with _propsFormat, 2
                    ' and 3 are the incremental and cumulative spent values with ValueFormat, 4 is
                    ' the nominal level with _fontName, and 5 and 6 are the incremental and
                    ' cumulative percentages with _resultText. Design 1 uses BE's low series
                    ' regardless of rpt.
                    Case 1
                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(gs).InfoPropsAct(i), _propsFormat)
                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(gs).BE.LoSpentInc(i), ValueFormat)
                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(gs).BE.LoSpentCum(i), ValueFormat)
                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(gs).BE.NominalLevel(i), _fontName)
                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(gs).BE.LoSpentPctInc(i), _resultText)
                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(gs).BE.LoSpentPctCum(i), _resultText)

                    ' Design 2 always shows BE's total series, whatever rpt or TestDirection hold.
                    Case 2
                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(gs).InfoPropsAct(i), _propsFormat)
                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(gs).BE.TotSpentInc(i), ValueFormat)
                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(gs).BE.TotSpentCum(i), ValueFormat)
                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(gs).BE.NominalLevel(i), _fontName)
                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(gs).BE.TotSpentPctInc(i), _resultText)
                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(gs).BE.TotSpentPctCum(i), _resultText)
                    ' With design 3 the series depends on TestDirection and rpt together. Only rpt
                    ' 1 to 3 fill the row, so rpt 0 yields label-only rows.
                    Case 3
                        Select Case _looks(gs).BE.TestDirection
                            ' When TestDirection is 1, rpt 1 shows BE's high series and rpt 2
                            ' shows BH's low series. rpt 3 shows BE's totals.
                            Case 1
                                Select Case rpt
                                    Case 1
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(gs).InfoPropsAct(i), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(gs).BE.HiSpentInc(i), ValueFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(gs).BE.HiSpentCum(i), ValueFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(gs).BE.NominalLevel(i), _fontName)
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(gs).BE.HiSpentPctInc(i), _resultText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(gs).BE.HiSpentPctCum(i), _resultText)
                                    Case 2
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(gs).InfoPropsAct(i), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(gs).BH.LoSpentInc(i), ValueFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(gs).BH.LoSpentCum(i), ValueFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(gs).BH.NominalLevel(i), _fontName)
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(gs).BH.LoSpentPctInc(i), _resultText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(gs).BH.LoSpentPctCum(i), _resultText)
                                    Case 3
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(gs).InfoPropsAct(i), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(gs).BE.TotSpentInc(i), ValueFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(gs).BE.TotSpentCum(i), ValueFormat)
                                        ' For the total report, column 4 holds a fixed string only
                                        ' on row 1 and is blank on every later row instead of
                                        ' showing a nominal level. The Case 2 and Case Else
                                        ' branches give the same result.
                                        Select Case i
                                            Case 1
                                                _rowValues(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _rowValues(4) = String.Empty
                                            Case Else
                                                _rowValues(4) = String.Empty
                                        End Select
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(gs).BE.TotSpentPctInc(i), _resultText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(gs).BE.TotSpentPctCum(i), _resultText)
                                End Select
                            ' When TestDirection is 0, the sides swap: rpt 1 shows BE's low series
                            ' and rpt 2 shows BH's high series. rpt 3 shows BE's totals with the
                            ' same column 4 rule as above.
                            Case 0
                                Select Case rpt
                                    Case 1
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(gs).InfoPropsAct(i), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(gs).BE.LoSpentInc(i), ValueFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(gs).BE.LoSpentCum(i), ValueFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(gs).BE.NominalLevel(i), _fontName)
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(gs).BE.LoSpentPctInc(i), _resultText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(gs).BE.LoSpentPctCum(i), _resultText)
                                    Case 2
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(gs).InfoPropsAct(i), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(gs).BH.HiSpentInc(i), ValueFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(gs).BH.HiSpentCum(i), ValueFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(gs).BH.NominalLevel(i), _fontName)
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(gs).BH.HiSpentPctInc(i), _resultText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(gs).BH.HiSpentPctCum(i), _resultText)
                                    Case 3
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(gs).InfoPropsAct(i), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(gs).BE.TotSpentInc(i), ValueFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(gs).BE.TotSpentCum(i), ValueFormat)
                                        Select Case i
                                            Case 1
                                                _rowValues(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _rowValues(4) = String.Empty
                                            Case Else
                                                _rowValues(4) = String.Empty
                                        End Select
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(gs).BE.TotSpentPctInc(i), _resultText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(gs).BE.TotSpentPctCum(i), _resultText)
                                End Select
                        End Select

                    ' Designs 4 and 7 fill rows only for rpt 0. They use BE's high series when
                    ' TestDirection is 1 and BE's low series when it is 0. Any other rpt leaves
                    ' label-only rows.
                    Case 4, 7
                        Select Case _looks(gs).BE.TestDirection
                            Case 1
                                Select Case rpt
                                    Case 0
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(gs).InfoPropsAct(i), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(gs).BE.HiSpentInc(i), ValueFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(gs).BE.HiSpentCum(i), ValueFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(gs).BE.NominalLevel(i), _fontName)
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(gs).BE.HiSpentPctInc(i), _resultText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(gs).BE.HiSpentPctCum(i), _resultText)
                                End Select
                            Case 0
                                Select Case rpt
                                    Case 0
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(gs).InfoPropsAct(i), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(gs).BE.LoSpentInc(i), ValueFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(gs).BE.LoSpentCum(i), ValueFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(gs).BE.NominalLevel(i), _fontName)
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(gs).BE.LoSpentPctInc(i), _resultText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(gs).BE.LoSpentPctCum(i), _resultText)
                                End Select
                        End Select

                    ' Designs 5 and 8 always show BE's total series with a nominal level on every
                    ' row, independent of rpt and TestDirection.
                    Case 5, 8
                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(gs).InfoPropsAct(i), _propsFormat)
                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(gs).BE.TotSpentInc(i), ValueFormat)
                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(gs).BE.TotSpentCum(i), ValueFormat)
                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(gs).BE.NominalLevel(i), _fontName)
                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(gs).BE.TotSpentPctInc(i), _resultText)
                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(gs).BE.TotSpentPctCum(i), _resultText)

                    ' Designs 6 and 9 follow exactly the same TestDirection and rpt mapping as
                    ' design 3, including the fixed column 4 string on row 1 for rpt 3.
                    Case 6, 9
                        Select Case _looks(gs).BE.TestDirection
                            Case 1
                                Select Case rpt
                                    Case 1
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(gs).InfoPropsAct(i), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(gs).BE.HiSpentInc(i), ValueFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(gs).BE.HiSpentCum(i), ValueFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(gs).BE.NominalLevel(i), _fontName)
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(gs).BE.HiSpentPctInc(i), _resultText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(gs).BE.HiSpentPctCum(i), _resultText)
                                    Case 2
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(gs).InfoPropsAct(i), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(gs).BH.LoSpentInc(i), ValueFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(gs).BH.LoSpentCum(i), ValueFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(gs).BH.NominalLevel(i), _fontName)
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(gs).BH.LoSpentPctInc(i), _resultText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(gs).BH.LoSpentPctCum(i), _resultText)
                                    Case 3
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(gs).InfoPropsAct(i), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(gs).BE.TotSpentInc(i), ValueFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(gs).BE.TotSpentCum(i), ValueFormat)
                                        Select Case i
                                            Case 1
                                                _rowValues(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _rowValues(4) = String.Empty
                                            Case Else
                                                _rowValues(4) = String.Empty
                                        End Select
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(gs).BE.TotSpentPctInc(i), _resultText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(gs).BE.TotSpentPctCum(i), _resultText)
                                End Select
                            Case 0
                                Select Case rpt
                                    Case 1
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(gs).InfoPropsAct(i), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(gs).BE.LoSpentInc(i), ValueFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(gs).BE.LoSpentCum(i), ValueFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(gs).BE.NominalLevel(i), _fontName)
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(gs).BE.LoSpentPctInc(i), _resultText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(gs).BE.LoSpentPctCum(i), _resultText)
                                    Case 2
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(gs).InfoPropsAct(i), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(gs).BH.HiSpentInc(i), ValueFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(gs).BH.HiSpentCum(i), ValueFormat)
                                        _rowValues(4) = ListSamples.FormatNumberValue(_looks(gs).BH.NominalLevel(i), _fontName)
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(gs).BH.HiSpentPctInc(i), _resultText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(gs).BH.HiSpentPctCum(i), _resultText)
                                    Case 3
                                        _rowValues(1) = ListSamples.FormatNumberValue(_looks(gs).InfoPropsAct(i), _propsFormat)
                                        _rowValues(2) = ListSamples.FormatNumberValue(_looks(gs).BE.TotSpentInc(i), ValueFormat)
                                        _rowValues(3) = ListSamples.FormatNumberValue(_looks(gs).BE.TotSpentCum(i), ValueFormat)
                                        Select Case i
                                            Case 1
                                                _rowValues(4) = StringTable.ReadString(947823)
                                            Case 2
                                                _rowValues(4) = String.Empty
                                            Case Else
                                                _rowValues(4) = String.Empty
                                        End Select
                                        _rowValues(5) = ListSamples.FormatNumberValue(_looks(gs).BE.TotSpentPctInc(i), _resultText)
                                        _rowValues(6) = ListSamples.FormatNumberValue(_looks(gs).BE.TotSpentPctCum(i), _resultText)
                                End Select
                        End Select
                End Select


                ' The count goes up before the row is appended. crw is never 0 after the first
                ' pass, which is what keeps the header from being written again.
                crw += 1

                ' Only the seven columns 0 to 6 are written to the report. Slots 7 to 10 of
                ' _rowValues are not used.
                AutoReportModule.AppendValues(_rowValues(0), 0, _rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _
                                              _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _
                                              _report, "", 0)
            Next

            ' The footer is added exactly when some row carried the suffix. Any gs below LookCount
            ' means row LookCount is past gs. With gs = 3 and LookCount = 5 the footer appears,
            ' and with gs = 5 it does not.
            If gs < LookCount Then
                AutoReportModule.AddFooterText(StringTable.ReadString(1122319), 0, _report, 0)
            End If
        Else
            ' In the suppressed case the report gets a title, a blank line and a notice line. No
            ' rows are written and crw keeps its incoming value.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(794564), 0, _report)
            AutoReportModule.AppendFormattedNumber("", 0, _report, 3)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123280), 0, _report, 3)
        End If

        ' This runs after either branch, so the full table or the notice is laid out as one
        ' kept-together block centred on the page with the same spacing values.
        AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", _
                                                 AutoReportModule.BlockKind.Default2, Enums._Precision.Double _
                                                 , 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5,
                                                 0.25, 0.25, 0.25, 0.5, 0.5)
    End Sub
End Class
End Namespace
