Namespace Reporting
    Partial Module AutoReportModule

        ''' <summary>
        ''' Formats value at the given precision and adds it to TextHold. The separator placed
        ''' between values is the string-table entry 261249, and flushing splits on that same entry,
        ''' so the two uses must stay the same. Example: calls with index 0, 1 and 2 and values A, B
        ''' and C build A, separator, B, separator, C, then split that text back into items, emit
        ''' them as a title row and empty the buffer.
        ''' </summary>
        Public Sub WriteSegment(ByRef index As Integer, ByRef value As Object, ByRef precision As Integer, ByRef report As Reporting2.HeType)

            Select Case index
                ' Index 0 overwrites the buffer, so any earlier sequence that was never flushed is
                ' lost.
                Case 0
                    report.AutoReport.TextHold = FormatValue(value, CType(precision, ZENDEZO.Enums._Precision), "")

                Case 1
                    report.AutoReport.TextHold = report.AutoReport.TextHold & StringTable.ReadString(261249) & FormatValue(value, CType(precision, ZENDEZO.Enums._Precision), "")

                ' Every index other than 0 appends in the same way as index 1, including 2 and
                ' higher and negative values. Only the check below decides whether the buffer is
                ' flushed, so a negative index appends but never flushes.
                Case Else
                    report.AutoReport.TextHold = report.AutoReport.TextHold & StringTable.ReadString(261249) & FormatValue(value, CType(precision, ZENDEZO.Enums._Precision), "")
            End Select

            ' Reaching index 2 or more ends the sequence. The text appended just above is part of
            ' what gets split.
            If index >= 2 Then
                Dim parts(0) As String
                ' SplitByAnyChar fills parts, and its return value is used as the number of items
                ' to copy.
                Dim count As Integer = SeriesModule.SplitByAnyChar(report.AutoReport.TextHold, StringTable.ReadString(261249), parts)
                If count > 0 Then
                    ' items gets an upper bound of count. Slots 1 to count hold the parts and slot
                    ' 0 stays Nothing, the same leading-Nothing shape that WriteValues builds for
                    ' WriteRow2.
                    Dim items(count) As Object
                    For k As Integer = 1 To count
                        items(k) = parts(k)
                    Next
                    AddColumnTitleRow(items, report, True)
                End If
                ' The buffer is cleared even when no items came back, so a following call that
                ' starts with index 1 begins from empty text.
                report.AutoReport.TextHold = ""
            End If

        End Sub


        ' Either enter a text, format or field name with a Column.
        Public Sub WriteRow2(ByVal values() As Object, ByRef report As Reporting2.HeType, Optional formatText As String = "", Optional width As Integer = 0)

            'Adds the contents of variable values in Quantity order to the next available empty row in the table.

            If values Is Nothing Then
                ' A Nothing array writes no row at all, not even an empty one via AddRow.
                Exit Sub
            End If
            Dim lastIndex As Integer = values.GetUpperBound(0)
            Dim item As Object
            Dim count As Integer
            Dim first As Integer

            ' A Nothing in slot 0 marks a 1-based list, as WriteValues builds, and data starts at
            ' index 1. Otherwise data starts at index 0.
            If values(0) Is Nothing Then
                first = 1
            Else
                first = 0
            End If

            Dim tag As String
            ' Walks back from the end and drops trailing values that are empty once ExtractTag has
            ' been applied. It stops at the first value that is not empty, so empty values between
            ' filled ones are kept. CStr(Nothing) is "", so Nothing counts as empty. Only the
            ' local item is reassigned, not the slot in values.
            For idx As Integer = lastIndex To first Step -1
                item = values(idx)
                ExtractTag(item, tag, False, True)

                If CStr(item) = "" Then
                    lastIndex -= 1
                Else
                    Exit For
                End If
            Next

            ' Turns the trimmed upper bound into a column count. Example: {Nothing, "a", "",
            ' Nothing} trims lastIndex from 3 to 1, so count is 1. Example: {"x", "y"} keeps
            ' lastIndex at 1, so count is 2.
            If values(0) Is Nothing Then
                count = lastIndex
            Else
                count = lastIndex + 1
            End If

            If count > 0 Then

                ' The width check only applies when the caller gives a positive width, and it only
                ' looks at the first value.
                If width > 0 Then
                    item = values(first)
                    ExtractTag(item, tag, False, True)

                    ' Scales the width by the default font size relative to 7.5. The result goes
                    ' back into an Integer, so it is rounded. Example: width 20 at font size 9
                    ' gives 20 × 1.2 = 24 characters.
                    width = width * (GetDefaultFontSize() / 7.5)

                    ' A first value longer than the scaled width is written first on a row of its
                    ' own. That inner call passes no width, so it cannot split again. The slot is
                    ' then blanked, so the main row leaves its first column empty under the long
                    ' text. The blank is written into the caller's array object.
                    If Len(CStr(item)) > width Then
                        WriteRow2(New Object() {Nothing, NormalizeBracketed(values(first), StringTable.ReadString(532636))}, report, formatText)
                        values(first) = ""
                    End If
                End If

                ' The row counter goes up before the resize, so the table is sized to hold the new
                ' row at index NumRows. It also follows any row that the long-value split above
                ' has already added.
                report.AutoReport.NumRows += 1
                report.AutoReport.NumColumns = SpecialFunctions.MeasureWidth(report.AutoReport.NumColumns, count)
                ColorPalette.ResizeTable(report.AutoReport.NumRows, report.AutoReport.NumColumns, report.AutoReport.TableData, 100, report.AutoReport.NumColumns)

                ' col + 1 - first maps both layouts to columns 1 to count. With first = 1,
                ' values(1) goes to column 1; with first = 0, values(0) goes to column 1. Each
                ' cell passes through NormalizeBracketed with the caller's formatText.
                For col As Integer = first To lastIndex
                    report.AutoReport.TableData(report.AutoReport.NumRows, col + 1 - first) = NormalizeBracketed(values(col), formatText)
                Next
            Else
                ' When every value is empty, AddRow handles the row and no cells are written here.
                AddRow(report)
            End If

        End Sub

        ''' <summary>
        ''' The leading Nothing tells WriteRow2 that the list is 1-based, so value1 lands in column
        ''' 1. This overload has no width parameter, so its single value is never moved to a row of
        ''' its own.
        ''' </summary>
        Public Sub WriteValues(ByVal value1 As Object, ByRef report As Reporting2.HeType, Optional formatText As String = "")
            WriteRow2(New Object() {Nothing, value1}, report, formatText)
        End Sub

        ''' <summary>
        ''' width only affects value1. If its text is longer than the scaled width, it is written on
        ''' a row of its own above the row that holds value2.
        ''' </summary>
        Public Sub WriteValues(ByVal value1 As Object, ByVal value2 As Object, ByRef report As Reporting2.HeType, Optional formatText As String = "", Optional width As Integer = 0)
            WriteRow2(New Object() {Nothing, value1, value2}, report, formatText, width)
        End Sub

        Public Sub WriteValues(ByVal value1 As Object, ByVal value2 As Object, ByVal value3 As Object, ByRef report As Reporting2.HeType, Optional formatText As String = "", Optional width As Integer = 0)
            WriteRow2(New Object() {Nothing, value1, value2, value3}, report, formatText, width)
        End Sub
        Public Sub WriteValues(ByVal value1 As Object, ByVal value2 As Object, ByVal value3 As Object, ByVal value4 As Object, ByRef report As Reporting2.HeType, Optional formatText As String = "", Optional width As Integer = 0)
            WriteRow2(New Object() {Nothing, value1, value2, value3, value4}, report, formatText, width)
        End Sub
        Public Sub WriteValues(ByVal value1 As Object, ByVal value2 As Object, ByVal value3 As Object, ByVal value4 As Object, ByVal value5 As Object, ByRef report As Reporting2.HeType, Optional formatText As String = "", Optional width As Integer = 0)
            WriteRow2(New Object() {Nothing, value1, value2, value3, value4, value5}, report, formatText, width)
        End Sub
        Public Sub WriteValues(ByVal value1 As Object, ByVal value2 As Object, ByVal value3 As Object, ByVal value4 As Object, ByVal value5 As Object, ByVal value6 As Object, ByRef report As Reporting2.HeType, Optional formatText As String = "", Optional width As Integer = 0)
            WriteRow2(New Object() {Nothing, value1, value2, value3, value4, value5, value6}, report, formatText, width)
        End Sub
        Public Sub WriteValues(ByVal value1 As Object, ByVal value2 As Object, ByVal value3 As Object, ByVal value4 As Object, ByVal value5 As Object, ByVal value6 As Object, ByVal value7 As Object, ByRef report As Reporting2.HeType, Optional formatText As String = "", Optional width As Integer = 0)
            WriteRow2(New Object() {Nothing, value1, value2, value3, value4, value5, value6, value7}, report, formatText, width)
        End Sub
        Public Sub WriteValues(ByVal value1 As Object, ByVal value2 As Object, ByVal value3 As Object, ByVal value4 As Object, ByVal value5 As Object, ByVal value6 As Object, ByVal value7 As Object, ByVal value8 As Object, ByRef report As Reporting2.HeType, Optional formatText As String = "", Optional width As Integer = 0)
            WriteRow2(New Object() {Nothing, value1, value2, value3, value4, value5, value6, value7, value8}, report, formatText, width)
        End Sub
        ''' <summary>
        ''' As in the other overloads, trailing empty or Nothing values are trimmed. Passing "" for
        ''' the last columns therefore gives a shorter row, which can change the column count that
        ''' MeasureWidth receives.
        ''' </summary>
        Public Sub WriteValues(ByVal value1 As Object, ByVal value2 As Object, ByVal value3 As Object, ByVal value4 As Object, ByVal value5 As Object, ByVal value6 As Object, ByVal value7 As Object, ByVal value8 As Object, ByVal value9 As Object, ByRef report As Reporting2.HeType, Optional formatText As String = "", Optional ByVal width As Integer = 0)
            WriteRow2(New Object() {Nothing, value1, value2, value3, value4, value5, value6, value7, value8, value9}, report, formatText, width)
        End Sub
        Public Sub WriteValues(ByVal value1 As Object, ByVal value2 As Object, ByVal value3 As Object, ByVal value4 As Object, ByVal value5 As Object, ByVal value6 As Object, ByVal value7 As Object, ByVal value8 As Object, ByVal value9 As Object, ByVal value10 As Object, ByRef report As Reporting2.HeType, Optional formatText As String = "", Optional width As Integer = 0)
            WriteRow2(New Object() {Nothing, value1, value2, value3, value4, value5, value6, value7, value8, value9, value10}, report, formatText, width)
        End Sub
        Public Sub WriteValues(ByVal value1 As Object, ByVal value2 As Object, ByVal value3 As Object, ByVal value4 As Object, ByVal value5 As Object, ByVal value6 As Object, ByVal value7 As Object, ByVal value8 As Object, ByVal value9 As Object, ByVal value10 As Object, ByVal value11 As Object, ByRef report As Reporting2.HeType, Optional formatText As String = "", Optional width As Integer = 0)
            WriteRow2(New Object() {Nothing, value1, value2, value3, value4, value5, value6, value7, value8, value9, value10, value11}, report, formatText, width)
        End Sub
        Public Sub WriteValues(ByVal value1 As Object, ByVal value2 As Object, ByVal value3 As Object, ByVal value4 As Object, ByVal value5 As Object, ByVal value6 As Object, ByVal value7 As Object, ByVal value8 As Object, ByVal value9 As Object, ByVal value10 As Object, ByVal value11 As Object, ByVal value12 As Object, ByRef report As Reporting2.HeType, Optional formatText As String = "", Optional width As Integer = 0)
            WriteRow2(New Object() {Nothing, value1, value2, value3, value4, value5, value6, value7, value8, value9, value10, value11, value12}, report, formatText, width)
        End Sub
        Public Sub WriteValues(ByVal value1 As Object, ByVal value2 As Object, ByVal value3 As Object, ByVal value4 As Object, ByVal value5 As Object, ByVal value6 As Object, ByVal value7 As Object, ByVal value8 As Object, ByVal value9 As Object, ByVal value10 As Object, ByVal value11 As Object, ByVal value12 As Object, ByVal value13 As Object, ByRef report As Reporting2.HeType, Optional formatText As String = "", Optional width As Integer = 0)
            WriteRow2(New Object() {Nothing, value1, value2, value3, value4, value5, value6, value7, value8, value9, value10, value11, value12, value13}, report, formatText, width)
        End Sub
        Public Sub WriteValues(ByVal value1 As Object, ByVal value2 As Object, ByVal value3 As Object, ByVal value4 As Object, ByVal value5 As Object, ByVal value6 As Object, ByVal value7 As Object, ByVal value8 As Object, ByVal value9 As Object, ByVal value10 As Object, ByVal value11 As Object, ByVal value12 As Object, ByVal value13 As Object, ByVal value14 As Object, ByRef report As Reporting2.HeType, Optional formatText As String = "", Optional width As Integer = 0)
            WriteRow2(New Object() {Nothing, value1, value2, value3, value4, value5, value6, value7, value8, value9, value10, value11, value12, value13, value14}, report, formatText, width)
        End Sub
        Public Sub WriteValues(ByVal value1 As Object, ByVal value2 As Object, ByVal value3 As Object, ByVal value4 As Object, ByVal value5 As Object, ByVal value6 As Object, ByVal value7 As Object, ByVal value8 As Object, ByVal value9 As Object, ByVal value10 As Object, ByVal value11 As Object, ByVal value12 As Object, ByVal value13 As Object, ByVal value14 As Object, ByVal value15 As Object, ByRef report As Reporting2.HeType, Optional formatText As String = "", Optional width As Integer = 0)
            WriteRow2(New Object() {Nothing, value1, value2, value3, value4, value5, value6, value7, value8, value9, value10, value11, value12, value13, value14, value15}, report, formatText, width)
        End Sub
        Public Sub WriteValues(ByVal value1 As Object, ByVal value2 As Object, ByVal value3 As Object, ByVal value4 As Object, ByVal value5 As Object, ByVal value6 As Object, ByVal value7 As Object, ByVal value8 As Object, ByVal value9 As Object, ByVal value10 As Object, ByVal value11 As Object, ByVal value12 As Object, ByVal value13 As Object, ByVal value14 As Object, ByVal value15 As Object, ByVal value16 As Object, ByRef report As Reporting2.HeType, Optional formatText As String = "", Optional width As Integer = 0)
            WriteRow2(New Object() {Nothing, value1, value2, value3, value4, value5, value6, value7, value8, value9, value10, value11, value12, value13, value14, value15, value16}, report, formatText, width)
        End Sub
        Public Sub WriteValues(ByVal value1 As Object, ByVal value2 As Object, ByVal value3 As Object, ByVal value4 As Object, ByVal value5 As Object, ByVal value6 As Object, ByVal value7 As Object, ByVal value8 As Object, ByVal value9 As Object, ByVal value10 As Object, ByVal value11 As Object, ByVal value12 As Object, ByVal value13 As Object, ByVal value14 As Object, ByVal value15 As Object, ByVal value16 As Object, ByVal value17 As Object, ByRef report As Reporting2.HeType, Optional formatText As String = "", Optional width As Integer = 0)
            WriteRow2(New Object() {Nothing, value1, value2, value3, value4, value5, value6, value7, value8, value9, value10, value11, value12, value13, value14, value15, value16, value17}, report, formatText, width)
        End Sub
        ''' <summary>
        ''' This is the widest overload, with eighteen values. Rows that need more columns must call
        ''' WriteRow2 directly, either with a Nothing in slot 0 or with a 0-based array.
        ''' </summary>
        Public Sub WriteValues(ByVal value1 As Object, ByVal value2 As Object, ByVal value3 As Object, ByVal value4 As Object, ByVal value5 As Object, ByVal value6 As Object, ByVal value7 As Object, ByVal value8 As Object, ByVal value9 As Object, ByVal value10 As Object, ByVal value11 As Object, ByVal value12 As Object, ByVal value13 As Object, ByVal value14 As Object, ByVal value15 As Object, ByVal value16 As Object, ByVal value17 As Object, ByVal value18 As Object, ByRef report As Reporting2.HeType, Optional formatText As String = "", Optional width As Integer = 0)
            WriteRow2(New Object() {Nothing, value1, value2, value3, value4, value5, value6, value7, value8, value9, value10, value11, value12, value13, value14, value15, value16, value17, value18}, report, formatText, width)
        End Sub
    End Module
End Namespace
