' Builds a two-column grid of label and value cells from _summaryStats and prints it as one titled
' table followed by a blank line. _summaryStats.Method sets both the grid height and which rows
' are filled. Basic gets a fixed block of rows with layout and arrangement notes. Refined and
' Complete list one percentage row per named item. Rows skipped by advancing the row counter by
' two stay empty and act as spacers.
Namespace Reporting
Partial Friend NotInheritable Class SummaryReport

    Private Sub BuildResultTable()
        Dim last As Integer
        Dim Str As String = Nothing
        Select Case _summaryStats.Method
            Case Analysis2.Method.Basic
                ' Basic fills rows 1–4, 6–9, 11–14 and 16–17, so 17 is exactly the last row used,
                ' and rows 5, 10 and 15 stay empty.
                last = 17
                Str = StringTable.ReadString(1367191)
            Case Analysis2.Method.Refined
                ' Refined and Complete fill rows 1–5, skip row 6, put Degree in row 7 and then one
                ' row per name from 8 to 7+Size; with Size 3 the last row is 10.
                last = 7 + _summaryStats.Size
                Str = StringTable.ReadString(1143467)
            Case Analysis2.Method.Complete
                last = 7 + _summaryStats.Size
                Str = StringTable.ReadString(1367206)
        End Select

        ' VB array bounds are inclusive and zero-based, so rows run 0..last and columns 0..2, and
        ' row 0 and column 0 are never filled. If Method matches no case, last stays 0 and the
        ' first row write falls outside the array.
        Dim Hel(last, 2) As Object
        Dim C1 As Integer = 1
        Dim C2 As Integer = 2


        Dim irow As Integer = 1


        Hel(irow, C1) = StringTable.ReadString(1367229)
        Hel(irow, C2) = Str

        irow += 1

        Hel(irow, C1) = StringTable.ReadString(923314)
        Hel(irow, C2) = _summaryStats.Columns

        irow += 1

        Hel(irow, C1) = StringTable.ReadString(1030356)
        ' Columns minus Order; for example, 10 and 3 give 7.
        Hel(irow, C2) = _summaryStats.Columns - _summaryStats.Order

        irow += 1

        Dim dem1, dem2 As String
        Select Case _summaryStats.Method
            Case Analysis2.Method.Basic
                Hel(irow, C1) = StringTable.ReadString(1367260)
                Hel(irow, C2) = _summaryStats.Order

                irow += 2

                ' Basic sets ruler 6 before its rows are laid out, while the other methods use
                ' ruler 7.
                AutoReportModule.ApplyTabsToParagraph(_rulers(6), _errorState)
                Hel(irow, C1) = StringTable.ReadString(1367317)
                Hel(irow, C2) = _summaryStats.LabelSecondary

                irow += 1

                Hel(irow, C1) = _summaryStats.LabelSecondary
                Hel(irow, C2) = _summaryStats.Description
                irow += 1

                ' dem1 is chosen from Layout and dem2 from Arrangement, and both get the same
                ' suffix appended afterwards.
                Select Case _summaryStats.Layout
                    Case Analysis2.Variant2.Untouched
                        dem1 = StringTable.ReadString(1367346)
                    Case Analysis2.Variant2.[Single]
                        dem1 = StringTable.ReadString(1367383)
                    Case Analysis2.Variant2.Paired
                        dem1 = StringTable.ReadString(1367420)
                    Case Analysis2.Variant2.Triple
                        dem1 = StringTable.ReadString(1367485)
                End Select

                dem1 = dem1 & StringTable.ReadString(1367500)
                Select Case _summaryStats.Arrangement
                    Case Analysis2.Variant2.Untouched
                        dem2 = StringTable.ReadString(1367541)
                    Case Analysis2.Variant2.[Single]
                        dem2 = StringTable.ReadString(1367580)
                    Case Analysis2.Variant2.Paired
                        dem2 = StringTable.ReadString(1367420)
                    Case Analysis2.Variant2.Triple
                        dem2 = StringTable.ReadString(1367485)
                End Select
                dem2 = dem2 & StringTable.ReadString(1367500)
                Hel(irow, C1) = StringTable.ReadString(1367623) & _summaryStats.LabelPrimary
                ' A zero or negative Capacity shows only the number, while a positive one is
                ' followed by the layout note in dem1. Minimum is treated the same way below,
                ' using dem2.
                Hel(irow, C2) = CStr(_summaryStats.Capacity) & If(_summaryStats.Capacity > 0, StringTable.ReadString(994464) & dem1 & StringTable.ReadString(37224), "")

                irow += 1

                Hel(irow, C1) = StringTable.ReadString(1367664)
                Hel(irow, C2) = CStr(_summaryStats.Minimum) & If(_summaryStats.Minimum > 0, StringTable.ReadString(994464) & dem2 & StringTable.ReadString(37224), "")

                irow += 2

                Hel(irow, C1) = StringTable.ReadString(1367723)
                Hel(irow, C2) = _summaryStats.Degree

                irow += 1

                Hel(irow, C1) = StringTable.ReadString(1367796) & _summaryStats.LabelPrimary & StringTable.ReadString(37224)
                Hel(irow, C2) = ""
                irow += 1


                Hel(irow, C1) = StringTable.ReadString(1367847)
                ' The percentage is Sequence(1)/Degree*100, so 25 and 200 give 12.5, formatted
                ' with _percentFormat. Both operands are Double, so a zero Degree yields infinity
                ' or NaN rather than an exception.
                Hel(irow, C2) = StringTable.ReadString(200780) & CStr(_summaryStats.Sequence(1)) & StringTable.ReadString(994464) & ListSamples.FormatNumberValue(CDbl(_summaryStats.Sequence(1)) / CDbl(_summaryStats.Degree) * 100, _percentFormat) & StringTable.ReadString(946137)

                irow += 1
                Hel(irow, C1) = StringTable.ReadString(1367890)
                Hel(irow, C2) = StringTable.ReadString(200780) & CStr(_summaryStats.Sequence(2)) & StringTable.ReadString(994464) & ListSamples.FormatNumberValue(CDbl(_summaryStats.Sequence(2)) / CDbl(_summaryStats.Degree) * 100, _percentFormat) & StringTable.ReadString(946137)
                irow += 2

                Hel(irow, C1) = StringTable.ReadString(1367933)
                Hel(irow, C2) = _summaryStats.Depth
                irow += 1


                Hel(irow, C1) = StringTable.ReadString(1368010)
                Hel(irow, C2) = ""
                irow += 1


            Case Analysis2.Method.Refined, Analysis2.Method.Complete


                AutoReportModule.ApplyTabsToParagraph(_rulers(7), _errorState)

                Str = ""
                ' Joins Names(1..Size) with a separator between items but none after the last; a
                ' Size of 0 leaves Str empty.
                For I As Integer = 1 To _summaryStats.Size
                    Str = Str & _summaryStats.Names(I) & If(I < _summaryStats.Size, StringTable.ReadString(37484), "")
                Next

                Hel(irow, C1) = StringTable.ReadString(1368051)
                ' Shows the item count followed by the joined names, cut to 65 characters by
                ' TruncateWithEllipsis.
                Hel(irow, C2) = CStr(_summaryStats.Size) & StringTable.ReadString(994464) & ChartHelpers.TruncateWithEllipsis(Str, 65) & StringTable.ReadString(37224)
                irow += 1


                Hel(irow, C1) = StringTable.ReadString(1367260)
                Hel(irow, C2) = _summaryStats.Order
                irow += 2

                Hel(irow, C1) = StringTable.ReadString(1368086)
                Hel(irow, C2) = _summaryStats.Degree
                irow += 1

                ' One row per item starting at row 8, labelled with its index and name, holding
                ' its Sequence count and its share of Degree computed as in the Basic rows.
                For I As Integer = 1 To _summaryStats.Size
                    Hel(irow, C1) = StringTable.ReadString(1368161) & CStr(I) & StringTable.ReadString(1368172) & _summaryStats.Names(I) & StringTable.ReadString(1368197)
                    Hel(irow, C2) = StringTable.ReadString(200780) & CStr(_summaryStats.Sequence(I)) & StringTable.ReadString(994464) & ListSamples.FormatNumberValue(CDbl(_summaryStats.Sequence(I)) / CDbl(_summaryStats.Degree) * 100, _percentFormat) & StringTable.ReadString(946137)
                    irow += 1
                Next

        End Select

        ' Prints the grid under a fixed title plus _titleSuffix, and the blank line separates it
        ' from whatever is written next.
        MatrixPrintHelpers.CreatePrintTable(StringTable.ReadString(626544) & _titleSuffix, Nothing, Nothing, Hel, _errorState, "", False, MatrixPrintHelpers.Defaults.Left, MatrixPrintHelpers.OutputTarget.Automatic, "", False)
        AutoReportModule.WriteBlankLine(_errorState)

    End Sub

End Class
End Namespace
