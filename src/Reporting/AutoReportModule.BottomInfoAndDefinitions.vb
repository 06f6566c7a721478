' Collects the text shown beneath an automatically built report into three growing lists on
' report.AutoReport: two bottom-information lists and a definitions list. A footer is also routed
' to AddFooter2Text. AddBottomInfo1, AddBottomInfo2 and AddDefinition are the only methods here
' that append. Every Parts overload feeds one of them, either by joining up to five pieces with a
' separator read from the string table or by first formatting each value with its precision code
' through FormatValue. Each list keeps its own counter beside its array, and the two must stay in
' step, so new appenders should go through those three methods.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module AutoReportModule

        ''' <summary>
        ''' Formats three values, each with its own precision code, and hands the three strings to
        ''' AddFooter2Text with the report and wrap indent; the four- and five-value overloads below
        ''' follow the same pattern. CType turns the Int32 code into _Precision without checking
        ''' that the number is a defined member, so any integer reaches FormatValue.
        ''' </summary>
        Public Sub FormatPrecisionParts(ByVal value1 As Object, ByVal precision1 As Int32, ByVal value2 As Object, ByVal precision2 As Int32, ByVal value3 As Object, ByVal precision3 As Int32, ByRef report As Reporting2.HeType, Optional wrapIndent As Int32 = 0)
            AddFooter2Text(FormatValue(value1, CType(precision1, _Precision), ""), FormatValue(value2, CType(precision2, _Precision), ""), FormatValue(value3, CType(precision3, _Precision), ""), report, wrapIndent)
        End Sub

        Public Sub FormatPrecisionParts(ByVal value1 As Object, ByVal precision1 As Int32, ByVal value2 As Object, ByVal precision2 As Int32, ByVal value3 As Object, ByVal precision3 As Int32, ByVal value4 As Object, ByVal precision4 As Int32, ByRef report As Reporting2.HeType, Optional wrapIndent As Int32 = 0)
            AddFooter2Text(FormatValue(value1, CType(precision1, _Precision), ""), FormatValue(value2, CType(precision2, _Precision), ""), FormatValue(value3, CType(precision3, _Precision), ""), FormatValue(value4, CType(precision4, _Precision), ""), report, wrapIndent)
        End Sub

        Public Sub FormatPrecisionParts(ByVal value1 As Object, ByVal precision1 As Int32, ByVal value2 As Object, ByVal precision2 As Int32, ByVal value3 As Object, ByVal precision3 As Int32, ByVal value4 As Object, ByVal precision4 As Int32, ByVal value5 As Object, ByVal precision5 As Int32, ByRef report As Reporting2.HeType, Optional ByVal wrapIndent As Int32 = 0)
            AddFooter2Text(FormatValue(value1, CType(precision1, _Precision), ""), FormatValue(value2, CType(precision2, _Precision), ""), FormatValue(value3, CType(precision3, _Precision), ""), FormatValue(value4, CType(precision4, _Precision), ""), FormatValue(value5, CType(precision5, _Precision), ""), report, wrapIndent)
        End Sub

        ''' <summary>
        ''' Appends one entry to the first bottom-information list. Items are kept 1-based: with
        ''' NumBottomInfos1 at 0, the counter becomes 1 and the item lands in BottomInfo1(1), so
        ''' these methods never write slot 0. The counter is raised before the store, so if the
        ''' capacity call or the store throws, the counter is left one ahead of the filled slots.
        ''' </summary>
        Public Sub AddBottomInfo1(ByVal item As Object, ByRef report As Reporting2.HeType, Optional wrapIndent As Int32 = 0)
            report.AutoReport.NumBottomInfos1 = report.AutoReport.NumBottomInfos1 + 1
            ' Must run after the increment and before the store: the store indexes by the new
            ' counter, so BottomInfo1 has to reach that index when this call returns.
            ColorPalette.EnsureArrayCapacity(report.AutoReport.NumBottomInfos1, report.AutoReport.BottomInfo1, 5)
            report.AutoReport.BottomInfo1(report.AutoReport.NumBottomInfos1) = item
            ' Only one indent is kept for the whole list, and each call replaces it; after adding
            ' items with indents 2 and then 0, the list carries 0.
            report.AutoReport.BottomInfo1WrapIndent = wrapIndent
        End Sub

        ''' <summary>
        ''' Same steps as AddBottomInfo1, applied to the second list with its own counter, array and
        ''' indent field, so the two lists grow independently.
        ''' </summary>
        Public Sub AddBottomInfo2(ByVal item As Object, ByRef report As Reporting2.HeType, Optional ByVal wrapIndent As Int32 = 0)
            report.AutoReport.NumBottomInfos2 = report.AutoReport.NumBottomInfos2 + 1
            ColorPalette.EnsureArrayCapacity(report.AutoReport.NumBottomInfos2, report.AutoReport.BottomInfo2, 5)
            report.AutoReport.BottomInfo2(report.AutoReport.NumBottomInfos2) = item
            report.AutoReport.BottomInfo2WrapIndent = wrapIndent
        End Sub

        ''' <summary>
        ''' With one part there is nothing to join, so the item is passed through unchanged and
        ''' keeps its original type instead of being turned into a string.
        ''' </summary>
        Public Sub AddBottomInfo1Parts(ByVal part1 As Object, ByRef report As Reporting2.HeType, Optional ByVal wrapIndent As Int32 = 0)
            AddBottomInfo1(part1, report, wrapIndent)
        End Sub

        ''' <summary>
        ''' Joins the parts with the separator string stored in the string table under a fixed id,
        ''' placing it only between parts: parts "A" and "B" give A, separator, B. The &amp;
        ''' operator converts each Object part to a string, and a part that is Nothing adds an empty
        ''' string while its separators remain.
        ''' </summary>
        Public Sub AddBottomInfo1Parts(ByVal part1 As Object, ByVal part2 As Object, ByRef report As Reporting2.HeType, Optional ByVal wrapIndent As Int32 = 0)
            AddBottomInfo1(part1 & StringTable.ReadString(279731) & part2, report, wrapIndent)
        End Sub

        Public Sub AddBottomInfo1Parts(ByVal part1 As Object, ByVal part2 As Object, ByVal part3 As Object, ByRef report As Reporting2.HeType, Optional ByVal wrapIndent As Int32 = 0)
            AddBottomInfo1(part1 & StringTable.ReadString(279731) & part2 & StringTable.ReadString(279731) & part3, report, wrapIndent)
        End Sub

        Public Sub AddBottomInfo1Parts(ByVal part1 As Object, ByVal part2 As Object, ByVal part3 As Object, ByVal part4 As Object, ByRef report As Reporting2.HeType, Optional ByVal wrapIndent As Int32 = 0)
            AddBottomInfo1(part1 & StringTable.ReadString(279731) & part2 & StringTable.ReadString(279731) & part3 & StringTable.ReadString(279731) & part4, report, wrapIndent)
        End Sub

        ''' <summary>
        ''' The five-part form adds four separators; the two- to five-part overloads differ only in
        ''' how many pieces they join.
        ''' </summary>
        Public Sub AddBottomInfo1Parts(ByVal part1 As Object, ByVal part2 As Object, ByVal part3 As Object, ByVal part4 As Object, ByVal part5 As Object, ByRef report As Reporting2.HeType, Optional wrapIndent As Int32 = 0)
            AddBottomInfo1(part1 & StringTable.ReadString(279731) & part2 & StringTable.ReadString(279731) & part3 & StringTable.ReadString(279731) & part4 & StringTable.ReadString(279731) & part5, report, wrapIndent)
        End Sub

        ''' <summary>
        ''' These mirror the first-list joiners for the second bottom-information list, and all of
        ''' them end in AddBottomInfo2.
        ''' </summary>
        Public Sub AddBottomInfo2Parts(ByVal part1 As Object, ByRef report As Reporting2.HeType, Optional ByVal wrapIndent As Int32 = 0)
            AddBottomInfo2(part1, report, wrapIndent)
        End Sub

        Public Sub AddBottomInfo2Parts(ByVal part1 As Object, ByVal part2 As Object, ByRef report As Reporting2.HeType, Optional ByVal wrapIndent As Int32 = 0)
            AddBottomInfo2(part1 & StringTable.ReadString(279731) & part2, report, wrapIndent)
        End Sub

        Public Sub AddBottomInfo2Parts(ByVal part1 As Object, ByVal part2 As Object, ByVal part3 As Object, ByRef report As Reporting2.HeType, Optional ByVal wrapIndent As Int32 = 0)
            AddBottomInfo2(part1 & StringTable.ReadString(279731) & part2 & StringTable.ReadString(279731) & part3, report, wrapIndent)
        End Sub

        Public Sub AddBottomInfo2Parts(ByVal part1 As Object, ByVal part2 As Object, ByVal part3 As Object, ByVal part4 As Object, ByRef report As Reporting2.HeType, Optional ByVal wrapIndent As Int32 = 0)
            AddBottomInfo2(part1 & StringTable.ReadString(279731) & part2 & StringTable.ReadString(279731) & part3 & StringTable.ReadString(279731) & part4, report, wrapIndent)
        End Sub

        Public Sub AddBottomInfo2Parts(ByVal part1 As Object, ByVal part2 As Object, ByVal part3 As Object, ByVal part4 As Object, ByVal part5 As Object, ByRef report As Reporting2.HeType, Optional wrapIndent As Int32 = 0)
            AddBottomInfo2(part1 & StringTable.ReadString(279731) & part2 & StringTable.ReadString(279731) & part3 & StringTable.ReadString(279731) & part4 & StringTable.ReadString(279731) & part5, report, wrapIndent)
        End Sub

        ''' <summary>
        ''' The overloads that take value and precision pairs format each value before joining.
        ''' Because the second parameter here is Int32, a call such as AddBottomInfo1Parts(x, 2,
        ''' report) binds to this overload and formats x, instead of joining x and 2 as two parts.
        ''' Pass the second piece as a string to get the plain join.
        ''' </summary>
        Public Sub AddBottomInfo1Parts(ByVal value1 As Object, ByVal precision1 As Int32, ByRef report As Reporting2.HeType, Optional ByVal wrapIndent As Int32 = 0)
            AddBottomInfo1Parts(FormatValue(value1, CType(precision1, _Precision), ""), report, wrapIndent)
        End Sub

        ''' <summary>
        ''' Each value is formatted with its own precision and the strings are then joined by the
        ''' two-part overload. The separator therefore comes from the same string-table entry as in
        ''' plain part joins.
        ''' </summary>
        Public Sub AddBottomInfo1Parts(ByVal value1 As Object, ByVal precision1 As Int32, ByVal value2 As Object, ByVal precision2 As Int32, ByRef report As Reporting2.HeType, Optional ByVal wrapIndent As Int32 = 0)
            AddBottomInfo1Parts(FormatValue(value1, CType(precision1, _Precision), ""), FormatValue(value2, CType(precision2, _Precision), ""), report, wrapIndent)
        End Sub

        Public Sub AddBottomInfo1Parts(ByVal value1 As Object, ByVal precision1 As Int32, ByVal value2 As Object, ByVal precision2 As Int32, ByVal value3 As Object, ByVal precision3 As Int32, ByRef report As Reporting2.HeType, Optional wrapIndent As Int32 = 0)
            AddBottomInfo1Parts(FormatValue(value1, CType(precision1, _Precision), ""), FormatValue(value2, CType(precision2, _Precision), ""), FormatValue(value3, CType(precision3, _Precision), ""), report, wrapIndent)
        End Sub

        Public Sub AddBottomInfo1Parts(ByVal value1 As Object, ByVal precision1 As Int32, ByVal value2 As Object, ByVal precision2 As Int32, ByVal value3 As Object, ByVal precision3 As Int32, ByVal value4 As Object, ByVal precision4 As Int32, ByRef report As Reporting2.HeType, Optional wrapIndent As Int32 = 0)
            AddBottomInfo1Parts(FormatValue(value1, CType(precision1, _Precision), ""), FormatValue(value2, CType(precision2, _Precision), ""), FormatValue(value3, CType(precision3, _Precision), ""), FormatValue(value4, CType(precision4, _Precision), ""), report, wrapIndent)
        End Sub

        Public Sub AddBottomInfo1Parts(ByVal value1 As Object, ByVal precision1 As Int32, ByVal value2 As Object, ByVal precision2 As Int32, ByVal value3 As Object, ByVal precision3 As Int32, ByVal value4 As Object, ByVal precision4 As Int32, ByVal value5 As Object, ByVal precision5 As Int32, ByRef report As Reporting2.HeType, Optional ByVal wrapIndent As Int32 = 0)
            AddBottomInfo1Parts(FormatValue(value1, CType(precision1, _Precision), ""), FormatValue(value2, CType(precision2, _Precision), ""), FormatValue(value3, CType(precision3, _Precision), ""), FormatValue(value4, CType(precision4, _Precision), ""), FormatValue(value5, CType(precision5, _Precision), ""), report, wrapIndent)
        End Sub

        ''' <summary>
        ''' Same formatting path for the second list; the two- to five-pair forms below differ only
        ''' in how many values are formatted before joining.
        ''' </summary>
        Public Sub AddBottomInfo2Parts(ByVal value1 As Object, ByVal precision1 As Int32, ByRef report As Reporting2.HeType, Optional ByVal wrapIndent As Int32 = 0)
            AddBottomInfo2Parts(FormatValue(value1, CType(precision1, _Precision), ""), report, wrapIndent)
        End Sub

        Public Sub AddBottomInfo2Parts(ByVal value1 As Object, ByVal precision1 As Int32, ByVal value2 As Object, ByVal precision2 As Int32, ByRef report As Reporting2.HeType, Optional ByVal wrapIndent As Int32 = 0)
            AddBottomInfo2Parts(FormatValue(value1, CType(precision1, _Precision), ""), FormatValue(value2, CType(precision2, _Precision), ""), report, wrapIndent)
        End Sub

        Public Sub AddBottomInfo2Parts(ByVal value1 As Object, ByVal precision1 As Int32, ByVal value2 As Object, ByVal precision2 As Int32, ByVal value3 As Object, ByVal precision3 As Int32, ByRef report As Reporting2.HeType, Optional wrapIndent As Int32 = 0)
            AddBottomInfo2Parts(FormatValue(value1, CType(precision1, _Precision), ""), FormatValue(value2, CType(precision2, _Precision), ""), FormatValue(value3, CType(precision3, _Precision), ""), report, wrapIndent)
        End Sub

        Public Sub AddBottomInfo2Parts(ByVal value1 As Object, ByVal precision1 As Int32, ByVal value2 As Object, ByVal precision2 As Int32, ByVal value3 As Object, ByVal precision3 As Int32, ByVal value4 As Object, ByVal precision4 As Int32, ByRef report As Reporting2.HeType, Optional wrapIndent As Int32 = 0)
            AddBottomInfo2Parts(FormatValue(value1, CType(precision1, _Precision), ""), FormatValue(value2, CType(precision2, _Precision), ""), FormatValue(value3, CType(precision3, _Precision), ""), FormatValue(value4, CType(precision4, _Precision), ""), report, wrapIndent)
        End Sub

        ''' <summary>
        ''' Formats five values, with an empty string as the third FormatValue argument in each
        ''' case, and joins them through the five-part overload, which places four separators.
        ''' </summary>
        Public Sub AddBottomInfo2Parts(ByVal value1 As Object, ByVal precision1 As Int32, ByVal value2 As Object, ByVal precision2 As Int32, ByVal value3 As Object, ByVal precision3 As Int32, ByVal value4 As Object, ByVal precision4 As Int32, ByVal value5 As Object, ByVal precision5 As Int32, ByRef report As Reporting2.HeType, Optional ByVal wrapIndent As Int32 = 0)
            AddBottomInfo2Parts(FormatValue(value1, CType(precision1, _Precision), ""), FormatValue(value2, CType(precision2, _Precision), ""), FormatValue(value3, CType(precision3, _Precision), ""), FormatValue(value4, CType(precision4, _Precision), ""), FormatValue(value5, CType(precision5, _Precision), ""), report, wrapIndent)
        End Sub

        ''' <summary>
        ''' Appends to the definitions list in the same increment-then-store order as the bottom
        ''' lists. The first definition lands at index 1, and NumDefinitions always equals the index
        ''' of the last one stored.
        ''' </summary>
        Public Sub AddDefinition(ByVal item As Object, ByRef report As Reporting2.HeType, Optional wrapIndent As Int32 = 0)
            report.AutoReport.NumDefinitions = report.AutoReport.NumDefinitions + 1
            ColorPalette.EnsureArrayCapacity(report.AutoReport.NumDefinitions, report.AutoReport.Definitions, 5)
            report.AutoReport.Definitions(report.AutoReport.NumDefinitions) = item
            ' As with the bottom lists, one indent covers every definition, so the last definition
            ' added decides it.
            report.AutoReport.DefinitionWrapIndent = wrapIndent
        End Sub

        ''' <summary>
        ''' Unlike every other Parts overload, this single-part form defaults the wrap indent to 3
        ''' rather than 0. AddDefinitionLines also passes 3 explicitly for each line it adds.
        ''' </summary>
        Public Sub AddDefinitionParts(ByVal part1 As Object, ByRef report As Reporting2.HeType, Optional wrapIndent As Int32 = 3)
            AddDefinition(part1, report, wrapIndent)
        End Sub

        ''' <summary>
        ''' Joins two parts with the string-table separator; the three-, four- and five-part forms
        ''' add one more separator for each extra part.
        ''' </summary>
        Public Sub AddDefinitionParts(ByVal part1 As Object, ByVal part2 As Object, ByRef report As Reporting2.HeType, Optional ByVal wrapIndent As Int32 = 0)
            AddDefinition(part1 & StringTable.ReadString(279731) & part2, report, wrapIndent)
        End Sub

        Public Sub AddDefinitionParts(ByVal part1 As Object, ByVal part2 As Object, ByVal part3 As Object, ByRef report As Reporting2.HeType, Optional ByVal wrapIndent As Int32 = 0)
            AddDefinition(part1 & StringTable.ReadString(279731) & part2 & StringTable.ReadString(279731) & part3, report, wrapIndent)
        End Sub

        Public Sub AddDefinitionParts(ByVal part1 As Object, ByVal part2 As Object, ByVal part3 As Object, ByVal part4 As Object, ByRef report As Reporting2.HeType, Optional ByVal wrapIndent As Int32 = 0)
            AddDefinition(part1 & StringTable.ReadString(279731) & part2 & StringTable.ReadString(279731) & part3 & StringTable.ReadString(279731) & part4, report, wrapIndent)
        End Sub

        Public Sub AddDefinitionParts(ByVal part1 As Object, ByVal part2 As Object, ByVal part3 As Object, ByVal part4 As Object, ByVal part5 As Object, ByRef report As Reporting2.HeType, Optional wrapIndent As Int32 = 0)
            AddDefinition(part1 & StringTable.ReadString(279731) & part2 & StringTable.ReadString(279731) & part3 & StringTable.ReadString(279731) & part4 & StringTable.ReadString(279731) & part5, report, wrapIndent)
        End Sub

        ''' <summary>
        ''' Adds each non-blank line of an array as its own definition with wrap indent 3. The count
        ''' argument only gates the work: zero or a negative value adds nothing, while any positive
        ''' value lets the whole array be walked.
        ''' </summary>
        Public Sub AddDefinitionLines(ByVal count As Int32, ByRef lines As String(), ByRef report As Reporting2.HeType)

            If count > 0 Then
                ' The passed count is replaced by the array's upper bound, so the loop covers
                ' every element from index 1 up, whatever count was. Count is ByVal, so the
                ' caller's variable is unchanged.
                count = lines.GetUpperBound(0)
                ' The loop starts at 1, matching the 1-based lists, so element 0 is never read.
                ' For an array with upper bound 3 holding "a", "   " and "b" at indexes 1 to 3,
                ' the definitions "a" and "b" are added.
                For i As Int32 = 1 To count
                    ' Trim removes surrounding spaces only for this test, so lines of nothing but
                    ' spaces are skipped. A Nothing element also gives length 0 and is skipped.
                    ' Lines that pass are stored with their original spacing.
                    If Len(Trim(lines(i))) > 0 Then
                        AddDefinitionParts(lines(i), report, 3)
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' A single value and precision pair goes through the single-part overload but passes the
        ''' wrap indent explicitly. Its own default of 0 therefore applies, not the 3 that the
        ''' one-part form would use on its own.
        ''' </summary>
        Public Sub AddDefinitionParts(ByVal value1 As Object, ByVal precision1 As Int32, ByRef report As Reporting2.HeType, Optional ByVal wrapIndent As Int32 = 0)
            AddDefinitionParts(FormatValue(value1, CType(precision1, _Precision), ""), report, wrapIndent)
        End Sub

        Public Sub AddDefinitionParts(ByVal value1 As Object, ByVal precision1 As Int32, ByVal value2 As Object, ByVal precision2 As Int32, ByRef report As Reporting2.HeType, Optional ByVal wrapIndent As Int32 = 0)
            AddDefinitionParts(FormatValue(value1, CType(precision1, _Precision), ""), FormatValue(value2, CType(precision2, _Precision), ""), report, wrapIndent)
        End Sub

        Public Sub AddDefinitionParts(ByVal value1 As Object, ByVal precision1 As Int32, ByVal value2 As Object, ByVal precision2 As Int32, ByVal value3 As Object, ByVal precision3 As Int32, ByRef report As Reporting2.HeType, Optional wrapIndent As Int32 = 0)
            AddDefinitionParts(FormatValue(value1, CType(precision1, _Precision), ""), FormatValue(value2, CType(precision2, _Precision), ""), FormatValue(value3, CType(precision3, _Precision), ""), report, wrapIndent)
        End Sub

        ''' <summary>
        ''' Formats four values and joins them through the four-part overload, which places three
        ''' separators between them. Like every definition overload, it ends in a single
        ''' AddDefinition call.
        ''' </summary>
        Public Sub AddDefinitionParts(ByVal value1 As Object, ByVal precision1 As Int32, ByVal value2 As Object, ByVal precision2 As Int32, ByVal value3 As Object, ByVal precision3 As Int32, ByVal value4 As Object, ByVal precision4 As Int32, ByRef report As Reporting2.HeType, Optional wrapIndent As Int32 = 0)
            AddDefinitionParts(FormatValue(value1, CType(precision1, _Precision), ""), FormatValue(value2, CType(precision2, _Precision), ""), FormatValue(value3, CType(precision3, _Precision), ""), FormatValue(value4, CType(precision4, _Precision), ""), report, wrapIndent)
        End Sub

End Module
End Namespace
