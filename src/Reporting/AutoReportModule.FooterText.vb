' Builds footer entries on a report state passed by reference. AddFooter1 to AddFooter4 each
' append one entry to their own numbered footer list on He.AutoReport and record that list's wrap
' indent. The Text overloads join up to five values with a separator read from the string table
' before appending. The precision overloads format each value first and then fall through to the
' Text overloads with the same number of values. ApplyColorSettings wraps eleven values in colour
' text built from table strings and each colour's name, then hands them with their precisions to
' AppendValues; because He is ByRef, every change lands on the caller's structure.
Namespace Reporting
Partial Module AutoReportModule


    ''' <summary>
    ''' Each of the eleven values is paired with its own precision and colour. The precision is not
    ''' used while the text is built here; it is passed through unchanged to AppendValues alongside
    ''' the matching wrapped value.
    ''' </summary>
    Public Sub ApplyColorSettings(ByVal f1 As Object, ByVal f1Prec As Integer, ByVal f1Color As Color,
        ByVal f2 As Object, ByVal f2Prec As Integer, ByVal f2Color As Color,
        ByVal f3 As Object, ByVal f3Prec As Integer, ByVal f3Color As Color,
        ByVal f4 As Object, ByVal f4Prec As Integer, ByVal f4Color As Color,
        ByVal f5 As Object, ByVal f5Prec As Integer, ByVal f5Color As Color,
        ByVal f6 As Object, ByVal f6Prec As Integer, ByVal f6Color As Color,
        ByVal f7 As Object, ByVal f7Prec As Integer, ByVal f7Color As Color,
        ByVal f8 As Object, ByVal f8Prec As Integer, ByVal f8Color As Color,
        ByVal f9 As Object, ByVal f9Prec As Integer, ByVal f9Color As Color,
        ByVal f10 As Object, ByVal f10Prec As Integer, ByVal f10Color As Color,
        ByVal f11 As Object, ByVal f11Prec As Integer, ByVal f11Color As Color,
        ByRef He As Reporting2.HeType
    )
        ' Declared with upper bound 11, so the array has slots 0 to 11; only 1 to 11 are filled,
        ' so that the index matches the f-number of each argument.
        Dim Values(11) As Object
        ' Each entry is a table string, then the colour name, then a second table string, then the
        ' raw value. Color.Name gives a known colour's name, such as "Red" for Color.Red, and a
        ' hexadecimal ARGB string for a colour with no name. The value is added as it is, not
        ' formatted by its precision.
        Values(1) = StringTable.ReadString(532819) & f1Color.Name & StringTable.ReadString(244249) & f1
        Values(2) = StringTable.ReadString(532819) & f2Color.Name & StringTable.ReadString(244249) & f2
        Values(3) = StringTable.ReadString(532819) & f3Color.Name & StringTable.ReadString(244249) & f3
        Values(4) = StringTable.ReadString(532819) & f4Color.Name & StringTable.ReadString(244249) & f4
        Values(5) = StringTable.ReadString(532819) & f5Color.Name & StringTable.ReadString(244249) & f5
        Values(6) = StringTable.ReadString(532819) & f6Color.Name & StringTable.ReadString(244249) & f6
        Values(7) = StringTable.ReadString(532819) & f7Color.Name & StringTable.ReadString(244249) & f7
        Values(8) = StringTable.ReadString(532819) & f8Color.Name & StringTable.ReadString(244249) & f8
        Values(9) = StringTable.ReadString(532819) & f9Color.Name & StringTable.ReadString(244249) & f9
        Values(10) = StringTable.ReadString(532819) & f10Color.Name & StringTable.ReadString(244249) & f10
        Values(11) = StringTable.ReadString(532819) & f11Color.Name & StringTable.ReadString(244249) & f11

        ' The eleven wrapped values are passed with their precisions as value/precision pairs, in
        ' argument order. The trailing empty string and zero are the same on every call.
        AppendValues(Values(1), f1Prec,
            Values(2), f2Prec,
            Values(3), f3Prec,
            Values(4), f4Prec,
            Values(5), f5Prec,
            Values(6), f6Prec,
            Values(7), f7Prec,
            Values(8), f8Prec,
            Values(9), f9Prec,
            Values(10), f10Prec,
            Values(11), f11Prec,
            He, "", 0
        )

    End Sub


#Region "ReportY: Barebones routine to create footers when formatting is already provided."

    ' Create a Footer at the next available index.
    Public Sub AddFooter1(ByVal f1 As Object, ByRef He As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 0)
        ' The count is raised before it is used as an index. A list holding 2 entries therefore
        ' goes to 3 and the new entry is written at index 3, so these routines never write index
        ' 0.
        He.AutoReport.NumFooters1 += 1
        ' Receives the already-raised count, so capacity is checked against the index about to be
        ' written rather than the old count.
        ColorPalette.EnsureArrayCapacity(He.AutoReport.NumFooters1, He.AutoReport.Footers1, 5)
        He.AutoReport.Footers1(He.AutoReport.NumFooters1) = f1
        ' Only one indent is kept per list, so each call replaces it. After adding an entry with
        ' indent 4 and then another with the default, the indent for list 1 is 0.
        He.AutoReport.Footer1WrapIndent = WrapIndent
    End Sub

    ''' <summary>
    ''' Same steps as AddFooter1, but on list 2's own counter, array and indent. Lists 1 to 4 never
    ''' share an index or an indent, so adding to one leaves the others untouched.
    ''' </summary>
    Public Sub AddFooter2(ByVal f1 As Object, ByRef He As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 0)
        He.AutoReport.NumFooters2 += 1
        ColorPalette.EnsureArrayCapacity(He.AutoReport.NumFooters2, He.AutoReport.Footers2, 5)
        He.AutoReport.Footers2(He.AutoReport.NumFooters2) = f1
        He.AutoReport.Footer2WrapIndent = WrapIndent
    End Sub

    Public Sub AddFooter3(ByVal f1 As Object, ByRef He As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 0)
        He.AutoReport.NumFooters3 += 1
        ColorPalette.EnsureArrayCapacity(He.AutoReport.NumFooters3, He.AutoReport.Footers3, 5)
        He.AutoReport.Footers3(He.AutoReport.NumFooters3) = f1
        He.AutoReport.Footer3WrapIndent = WrapIndent
    End Sub

    Public Sub AddFooter4(ByVal f1 As Object, ByRef He As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 0)
        He.AutoReport.NumFooters4 += 1
        ColorPalette.EnsureArrayCapacity(He.AutoReport.NumFooters4, He.AutoReport.Footers4, 5)
        He.AutoReport.Footers4(He.AutoReport.NumFooters4) = f1
        He.AutoReport.Footer4WrapIndent = WrapIndent
    End Sub

    ''' <summary>
    ''' A single value is stored as given, with no separator and no conversion to text.
    ''' </summary>
    Public Sub AddFooterText(ByVal f1 As Object, ByRef He As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 0)
        AddFooter1(f1, He, WrapIndent)

    End Sub
    Public Sub AddFooterText(ByVal f1 As Object, ByVal f2 As Object, ByRef He As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 0)
        ' The & operator turns both values into text and places the table separator between them,
        ' so two values make one footer entry. The separator goes only between values, never
        ' before the first or after the last.
        AddFooter1(f1 & StringTable.ReadString(279731) & f2, He, WrapIndent)

    End Sub
    ''' <summary>
    ''' The three-value form places the separator twice: value, separator, value, separator, value.
    ''' </summary>
    Public Sub AddFooterText(ByVal f1 As Object, ByVal f2 As Object, ByVal f3 As Object, ByRef He As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 0)
        AddFooter1(f1 & StringTable.ReadString(279731) & f2 & StringTable.ReadString(279731) & f3, He, WrapIndent)

    End Sub
    Public Sub AddFooterText(ByVal f1 As Object, ByVal f2 As Object, ByVal f3 As Object, ByVal f4 As Object, ByRef He As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 0)
        AddFooter1(f1 & StringTable.ReadString(279731) & f2 & StringTable.ReadString(279731) & f3 & StringTable.ReadString(279731) & f4, He, WrapIndent)

    End Sub
    Public Sub AddFooterText(ByVal f1 As Object, ByVal f2 As Object, ByVal f3 As Object, ByVal f4 As Object, ByVal f5 As Object, ByRef He As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 0)
        ' With five values the separator appears four times, always between neighbours, and all of
        ' the text becomes a single entry in list 1.
        AddFooter1(f1 & StringTable.ReadString(279731) & f2 & StringTable.ReadString(279731) & f3 & StringTable.ReadString(279731) & f4 & StringTable.ReadString(279731) & f5, He, WrapIndent)

    End Sub

    ''' <summary>
    ''' Mirrors the AddFooterText overloads, but every form appends to list 2 through AddFooter2.
    ''' </summary>
    Public Sub AddFooter2Text(ByVal f1 As Object, ByRef He As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 0)
        AddFooter2(f1, He, WrapIndent)

    End Sub
    Public Sub AddFooter2Text(ByVal f1 As Object, ByVal f2 As Object, ByRef He As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 0)
        ' Two values are joined with the same table separator that list 1 uses, so entries in both
        ' lists share one joining format.
        AddFooter2(f1 & StringTable.ReadString(279731) & f2, He, WrapIndent)

    End Sub
    Public Sub AddFooter2Text(ByVal f1 As Object, ByVal f2 As Object, ByVal f3 As Object, ByRef He As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 0)
        AddFooter2(f1 & StringTable.ReadString(279731) & f2 & StringTable.ReadString(279731) & f3, He, WrapIndent)

    End Sub
    Public Sub AddFooter2Text(ByVal f1 As Object, ByVal f2 As Object, ByVal f3 As Object, ByVal f4 As Object, ByRef He As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 0)
        AddFooter2(f1 & StringTable.ReadString(279731) & f2 & StringTable.ReadString(279731) & f3 & StringTable.ReadString(279731) & f4, He, WrapIndent)

    End Sub
    Public Sub AddFooter2Text(ByVal f1 As Object, ByVal f2 As Object, ByVal f3 As Object, ByVal f4 As Object, ByVal f5 As Object, ByRef He As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 0)
        AddFooter2(f1 & StringTable.ReadString(279731) & f2 & StringTable.ReadString(279731) & f3 & StringTable.ReadString(279731) & f4 & StringTable.ReadString(279731) & f5, He, WrapIndent)

    End Sub

    ''' <summary>
    ''' Same join rules as the list 1 and list 2 overloads, appending to list 3 through AddFooter3.
    ''' </summary>
    Public Sub AddFooter3Text(ByVal f1 As Object, ByRef He As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 0)
        AddFooter3(f1, He, WrapIndent)

    End Sub
    Public Sub AddFooter3Text(ByVal f1 As Object, ByVal f2 As Object, ByRef He As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 0)
        AddFooter3(f1 & StringTable.ReadString(279731) & f2, He, WrapIndent)

    End Sub
    Public Sub AddFooter3Text(ByVal f1 As Object, ByVal f2 As Object, ByVal f3 As Object, ByRef He As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 0)
        AddFooter3(f1 & StringTable.ReadString(279731) & f2 & StringTable.ReadString(279731) & f3, He, WrapIndent)

    End Sub
    Public Sub AddFooter3Text(ByVal f1 As Object, ByVal f2 As Object, ByVal f3 As Object, ByVal f4 As Object, ByRef He As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 0)
        AddFooter3(f1 & StringTable.ReadString(279731) & f2 & StringTable.ReadString(279731) & f3 & StringTable.ReadString(279731) & f4, He, WrapIndent)

    End Sub
    Public Sub AddFooter3Text(ByVal f1 As Object, ByVal f2 As Object, ByVal f3 As Object, ByVal f4 As Object, ByVal f5 As Object, ByRef He As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 0)
        ' Five values give four separators and one entry in list 3.
        AddFooter3(f1 & StringTable.ReadString(279731) & f2 & StringTable.ReadString(279731) & f3 & StringTable.ReadString(279731) & f4 & StringTable.ReadString(279731) & f5, He, WrapIndent)

    End Sub

    ''' <summary>
    ''' Same join rules again, appending to list 4 through AddFooter4.
    ''' </summary>
    Public Sub AddFooter4Text(ByVal f1 As Object, ByRef He As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 0)
        AddFooter4(f1, He, WrapIndent)

    End Sub
    Public Sub AddFooter4Text(ByVal f1 As Object, ByVal f2 As Object, ByRef He As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 0)
        AddFooter4(f1 & StringTable.ReadString(279731) & f2, He, WrapIndent)

    End Sub
    Public Sub AddFooter4Text(ByVal f1 As Object, ByVal f2 As Object, ByVal f3 As Object, ByRef He As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 0)
        AddFooter4(f1 & StringTable.ReadString(279731) & f2 & StringTable.ReadString(279731) & f3, He, WrapIndent)

    End Sub
    Public Sub AddFooter4Text(ByVal f1 As Object, ByVal f2 As Object, ByVal f3 As Object, ByVal f4 As Object, ByRef He As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 0)
        AddFooter4(f1 & StringTable.ReadString(279731) & f2 & StringTable.ReadString(279731) & f3 & StringTable.ReadString(279731) & f4, He, WrapIndent)

    End Sub
    Public Sub AddFooter4Text(ByVal f1 As Object, ByVal f2 As Object, ByVal f3 As Object, ByVal f4 As Object, ByVal f5 As Object, ByRef He As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 0)
        ' Five values give four separators and one entry in list 4.
        AddFooter4(f1 & StringTable.ReadString(279731) & f2 & StringTable.ReadString(279731) & f3 & StringTable.ReadString(279731) & f4 & StringTable.ReadString(279731) & f5, He, WrapIndent)

    End Sub

    ''' <summary>
    ''' A call such as AddFooterText(x, 3, He) resolves here rather than to the two-value text
    ''' overload, because an Integer second argument matches the Integer parameter more closely than
    ''' Object. To pass an integer as plain footer text, cast it to Object. The integer is cast to
    ''' the precision enum with no range check, and the empty third argument is passed to
    ''' FormatValue on every call.
    ''' </summary>
    Public Sub AddFooterText(ByVal f1 As Object, ByVal f1Prec As Integer, ByRef He As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 0)
        AddFooterText(FormatValue(f1, CType(f1Prec, ZENDEZO.Enums._Precision), ""), He, WrapIndent)
    End Sub
    ''' <summary>
    ''' Worked path: the two values are formatted one at a time, and the two results go to the
    ''' two-value text overload. That overload joins them with the table separator and calls
    ''' AddFooter1, which adds one entry. Each value uses its own precision.
    ''' </summary>
    Public Sub AddFooterText(ByVal f1 As Object, ByVal f1Prec As Integer, ByVal f2 As Object, ByVal f2Prec As Integer, ByRef He As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 0)
        AddFooterText(FormatValue(f1, CType(f1Prec, ZENDEZO.Enums._Precision), ""), FormatValue(f2, CType(f2Prec, ZENDEZO.Enums._Precision), ""), He, WrapIndent)
    End Sub
    Public Sub AddFooterText(ByVal f1 As Object, ByVal f1Prec As Integer, ByVal f2 As Object, ByVal f2Prec As Integer, ByVal f3 As Object, ByVal f3Prec As Integer, ByRef He As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 0)
        ' Each value is formatted on its own with its paired precision before any joining. The
        ' joined text then goes to list 1 as a single entry.
        AddFooterText(FormatValue(f1, CType(f1Prec, ZENDEZO.Enums._Precision), ""), FormatValue(f2, CType(f2Prec, ZENDEZO.Enums._Precision), ""), FormatValue(f3, CType(f3Prec, ZENDEZO.Enums._Precision), ""), He, WrapIndent)
    End Sub
    Public Sub AddFooterText(ByVal f1 As Object, ByVal f1Prec As Integer, ByVal f2 As Object, ByVal f2Prec As Integer, ByVal f3 As Object, ByVal f3Prec As Integer, ByVal f4 As Object, ByVal f4Prec As Integer, ByRef He As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 0)
        AddFooterText(FormatValue(f1, CType(f1Prec, ZENDEZO.Enums._Precision), ""), FormatValue(f2, CType(f2Prec, ZENDEZO.Enums._Precision), ""), FormatValue(f3, CType(f3Prec, ZENDEZO.Enums._Precision), ""), FormatValue(f4, CType(f4Prec, ZENDEZO.Enums._Precision), ""), He, WrapIndent)
    End Sub
    Public Sub AddFooterText(ByVal f1 As Object, ByVal f1Prec As Integer, ByVal f2 As Object, ByVal f2Prec As Integer, ByVal f3 As Object, ByVal f3Prec As Integer, ByVal f4 As Object, ByVal f4Prec As Integer, ByVal f5 As Object, ByVal f5Prec As Integer, ByRef He As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 0)
        ' At five values this is the largest precision form for list 1. It yields one entry
        ' holding five formatted values and four separators.
        AddFooterText(FormatValue(f1, CType(f1Prec, ZENDEZO.Enums._Precision), ""), FormatValue(f2, CType(f2Prec, ZENDEZO.Enums._Precision), ""), FormatValue(f3, CType(f3Prec, ZENDEZO.Enums._Precision), ""), FormatValue(f4, CType(f4Prec, ZENDEZO.Enums._Precision), ""), FormatValue(f5, CType(f5Prec, ZENDEZO.Enums._Precision), ""), He, WrapIndent)
    End Sub

    ''' <summary>
    ''' Formats with the given precision, then takes the list 2 text path. A call such as
    ''' AddFooter2Text(x, 3, He) resolves to this overload because of its Integer second argument.
    ''' </summary>
    Public Sub AddFooter2Text(ByVal f1 As Object, ByVal f1Prec As Integer, ByRef He As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 0)
        AddFooter2Text(FormatValue(f1, CType(f1Prec, ZENDEZO.Enums._Precision), ""), He, WrapIndent)
    End Sub
    Public Sub AddFooter2Text(ByVal f1 As Object, ByVal f1Prec As Integer, ByVal f2 As Object, ByVal f2Prec As Integer, ByRef He As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 0)
        ' The two formatted values join into one entry in list 2, in the same way that the list 1
        ' precision overloads add to list 1.
        AddFooter2Text(FormatValue(f1, CType(f1Prec, ZENDEZO.Enums._Precision), ""), FormatValue(f2, CType(f2Prec, ZENDEZO.Enums._Precision), ""), He, WrapIndent)
    End Sub

#End Region


End Module
End Namespace
