' Builds the text parts of an auto report held in a Reporting2.HeType. The AppendText, AppendLine
' and AppendIndentedLine overloads join up to three values with the string from table entry 279731
' and pass the result to AddSubheading2, 3 or 4; the numeric overloads first run each value
' through FormatValue. InsertSubheading places an entry at a chosen index of Subheadings1, and the
' column-title methods grow ColumnTitles by one row or one column. MeasureTextWidth switches the
' shared GlobalSettings.CurrentTextLine font while it measures table rows, then restores it before
' ScaleLineHeight converts the line count.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Module AutoReportModule
    ''' <summary>
    ''' Joins two values with the string from entry 279731 between them and passes the joined text
    ''' to AddSubheading2. The three-value overload below joins the same way, with that string
    ''' between each pair of values.
    ''' </summary>
    Public Sub AppendText(ByVal ContextOrA1 As Object, ByVal ContextOrB1 As Object, ByRef TextControlOrHe As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 3)
        AddSubheading2(ContextOrA1 & StringTable.ReadString(279731) & ContextOrB1, TextControlOrHe, WrapIndent)
    End Sub

    Public Sub AppendText(ByVal ContextOrA1 As Object, ByVal ContextOrB1 As Object, ByVal ContextOrC1 As Object, ByRef TextControlOrHe As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 3)
        AddSubheading2(ContextOrA1 & StringTable.ReadString(279731) & ContextOrB1 & StringTable.ReadString(279731) & ContextOrC1, TextControlOrHe, WrapIndent)
    End Sub

    ''' <summary>
    ''' The single value is passed to AddSubheading3 as it is, with no joining.
    ''' </summary>
    Public Sub AppendLine(ByVal ContextOrA As Object, ByRef TextControlOrHe As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 3)
        Call AddSubheading3(ContextOrA, TextControlOrHe, WrapIndent)
    End Sub

    ''' <summary>
    ''' Joins the values in the same way as AppendText, but passes the result to AddSubheading3.
    ''' </summary>
    Public Sub AppendLine(ByVal ContextOrA1 As Object, ByVal ContextOrB1 As Object, ByRef TextControlOrHe As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 3)
        AddSubheading3(ContextOrA1 & StringTable.ReadString(279731) & ContextOrB1, TextControlOrHe, WrapIndent)
    End Sub

    Public Sub AppendLine(ByVal ContextOrA1 As Object, ByVal ContextOrB1 As Object, ByVal ContextOrC1 As Object, ByRef TextControlOrHe As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 3)
        AddSubheading3(ContextOrA1 & StringTable.ReadString(279731) & ContextOrB1 & StringTable.ReadString(279731) & ContextOrC1, TextControlOrHe, WrapIndent)
    End Sub

    ''' <summary>
    ''' The single value goes to AddSubheading4 unchanged; the two- and three-value overloads join
    ''' first, as the other Append methods do.
    ''' </summary>
    Public Sub AppendIndentedLine(ByVal ContextOrA As Object, ByRef TextControlOrHe As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 3)
        Call AddSubheading4(ContextOrA, TextControlOrHe, WrapIndent)
    End Sub

    Public Sub AppendIndentedLine(ByVal ContextOrA1 As Object, ByVal ContextOrB1 As Object, ByRef TextControlOrHe As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 3)
        AddSubheading4(ContextOrA1 & StringTable.ReadString(279731) & ContextOrB1, TextControlOrHe, WrapIndent)
    End Sub

    Public Sub AppendIndentedLine(ByVal ContextOrA1 As Object, ByVal ContextOrB1 As Object, ByVal ContextOrC1 As Object, ByRef TextControlOrHe As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 3)
        AddSubheading4(ContextOrA1 & StringTable.ReadString(279731) & ContextOrB1 & StringTable.ReadString(279731) & ContextOrC1, TextControlOrHe, WrapIndent)
    End Sub

    ''' <summary>
    ''' Inserts Subheading2Context at position SubIndex of Subheadings1 and moves the existing
    ''' entries from SubIndex onward up by one slot. The count is raised first so the array has room
    ''' for the shifted last entry. For example, with a count of 3 and SubIndex 2, the count becomes
    ''' 4, slot 4 takes slot 3 and slot 3 takes slot 2, and then the new value is written to slot 2.
    ''' If SubIndex is past the end, nothing is shifted.
    ''' </summary>
    Public Sub InsertSubheading(ByVal Subheading2Context As Object, ByVal SubIndex As Integer, ByRef HeRef As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 3)
        HeRef.AutoReport.NumSubheadings1 = HeRef.AutoReport.NumSubheadings1 + 1
        ' Capacity has to be ensured before the shift loop, because that loop writes to index
        ' NumSubheadings1.
        ColorPalette.EnsureArrayCapacity(HeRef.AutoReport.NumSubheadings1, HeRef.AutoReport.Subheadings1, 5)
        ' The value passes through NormalizeSubheading before it is stored, so the stored entry is
        ' whatever it holds after that call.
        NormalizeSubheading(Subheading2Context)
        ' Make room for it
        If HeRef.AutoReport.NumSubheadings1 > SubIndex Then
            ' The loop runs downward so that each entry is copied before the slot below it
            ' overwrites it.
            For I As Integer = HeRef.AutoReport.NumSubheadings1 To SubIndex + 1 Step -1
                HeRef.AutoReport.Subheadings1(I) = HeRef.AutoReport.Subheadings1(I - 1)
            Next I
        End If
        HeRef.AutoReport.Subheadings1(SubIndex) = Subheading2Context

        ' Only one wrap indent is kept for all of Subheadings1, so the latest insert sets it for
        ' the whole list.
        HeRef.AutoReport.Subheading1WrapIndent = WrapIndent
    End Sub

    ''' <summary>
    ''' Casts the integer precision to ZENDEZO.Enums._Precision, formats the value with an empty
    ''' third argument to FormatValue, and passes the text to AddSubheading1Value. The pair and
    ''' triple overloads below format each value with its own precision and call AddSubheading1Pair
    ''' or AddSubheading1Triple.
    ''' </summary>
    Public Sub AppendFormattedNumber(ByVal Value1 As Object, ByVal Precision1 As Integer, ByRef HeRef As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 3)
        AddSubheading1Value(FormatValue(Value1, CType(Precision1, ZENDEZO.Enums._Precision), ""), HeRef, WrapIndent)
    End Sub

    Public Sub AppendFormattedNumber(ByVal Value1 As Object, ByVal Precision1 As Integer, ByVal Value2 As Object, ByVal Precision2 As Integer, ByRef HeRef As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 3)
        AddSubheading1Pair(FormatValue(Value1, CType(Precision1, ZENDEZO.Enums._Precision), ""), FormatValue(Value2, CType(Precision2, ZENDEZO.Enums._Precision), ""), HeRef, WrapIndent)
    End Sub

    Public Sub AppendFormattedNumber(ByVal Value1 As Object, ByVal Precision1 As Integer, ByVal Value2 As Object, ByVal Precision2 As Integer, ByVal Value3 As Object, ByVal Precision3 As Integer, ByRef HeRef As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 3)
        AddSubheading1Triple(FormatValue(Value1, CType(Precision1, ZENDEZO.Enums._Precision), ""), FormatValue(Value2, CType(Precision2, ZENDEZO.Enums._Precision), ""), FormatValue(Value3, CType(Precision3, ZENDEZO.Enums._Precision), ""), HeRef, WrapIndent)
    End Sub

    ''' <summary>
    ''' Formats one value with its precision and passes the text to AddSubheading2Value.
    ''' </summary>
    Public Sub AppendText(ByVal Value1 As Object, ByVal Precision1 As Integer, ByRef HeRef As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 3)
        AddSubheading2Value(FormatValue(Value1, CType(Precision1, ZENDEZO.Enums._Precision), ""), HeRef, WrapIndent)
    End Sub

    ''' <summary>
    ''' Formats both values, each with its own precision, and passes the two results on to
    ''' AppendText with HeRef and WrapIndent; the three-value overload below does the same with
    ''' three results.
    ''' </summary>
    Public Sub AppendText(ByVal Value1 As Object, ByVal Precision1 As Integer, ByVal Value2 As Object, ByVal Precision2 As Integer, ByRef HeRef As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 3)
        AppendText(FormatValue(Value1, CType(Precision1, ZENDEZO.Enums._Precision), ""), FormatValue(Value2, CType(Precision2, ZENDEZO.Enums._Precision), ""), HeRef, WrapIndent)
    End Sub

    Public Sub AppendText(ByVal Value1 As Object, ByVal Precision1 As Integer, ByVal Value2 As Object, ByVal Precision2 As Integer, ByVal Value3 As Object, ByVal Precision3 As Integer, ByRef HeRef As Reporting2.HeType, Optional ByVal WrapIndent As Integer = 3)
        AppendText(FormatValue(Value1, CType(Precision1, ZENDEZO.Enums._Precision), ""), FormatValue(Value2, CType(Precision2, ZENDEZO.Enums._Precision), ""), FormatValue(Value3, CType(Precision3, ZENDEZO.Enums._Precision), ""), HeRef, WrapIndent)
    End Sub

    ''' <summary>
    ''' Lays out Items as wrapped table rows and returns a width while adding a line count to
    ''' NumLines. If the items contain the entry-279731 string, the width is the ruler width from
    ''' ComputeRulerWidth; otherwise it is the widest measured row. In both cases the width is
    ''' capped at GetDefaultFontSize() - 0.5. If NumItems is zero or less, the method returns 0 and
    ''' leaves NumLines and the shared font untouched. Items and RowTexts are indexed from 1.
    ''' </summary>
    Public Function MeasureTextWidth(ByRef NumItems As Integer, ByRef Items() As Object, ByRef NumRows As Integer, ByRef NumLines As Integer, ByRef RowTexts() As Object, ByRef Cells(,) As String, ByRef Ruler As Reporting2.RulerType, ByVal FontName As String, ByVal FontSize As Integer, ByVal Width As Single, ByVal ColumnDefaults() As MatrixPrintHelpers.Defaults, ByVal DefaultSetting As MatrixPrintHelpers.Defaults, ByVal WrapIndent As Integer) As Double
        Dim Result As Double = 0
        Dim SavedFontName As String
        Dim SavedFontSize As Integer
        Dim HasBold As Boolean
        Dim HasDots As Boolean = False
        If NumItems > 0 Then
            ' Saves the shared current-line font before switching to the requested font, so the
            ' measurements below use FontName and FontSize and the caller's font can be put back
            ' afterwards.
            SavedFontSize = GlobalSettings.CurrentTextLine.Font.Size
            SavedFontName = GlobalSettings.CurrentTextLine.Font.FontName
            GlobalSettings.CurrentTextLine.Font.FontName = FontName
            GlobalSettings.CurrentTextLine.Font.Size = FontSize
            Dim TabWidth As Double
            Dim Style As FontStyle
            Dim I, Row, Col As Integer
            For I = 1 To NumItems
                ' Binary comparison, so the search is case-sensitive. A single match among the
                ' items is enough to switch the returned width to the ruler width.
                If InStr(CStr(Items(I)), StringTable.ReadString(279731), CompareMethod.Binary) > 0 Then
                    HasDots = True
                    Exit For
                End If
            Next I
            TabWidth = ComputeRulerWidth(Items, Width, ColumnDefaults, DefaultSetting, False, Ruler)
            ' Fills NumRows, RowTexts and Cells with the layout of the items against the ruler,
            ' which the measuring loop below then reads.
            AppendWrappedTableRows(Items, NumRows, RowTexts, Cells, Ruler, Nothing, WrapIndent, False, FontStyle.Regular)
            If HasDots Then
                Result = TabWidth
            End If
            For Row = 1 To NumRows
                Style = FontStyle.Regular
                HasBold = False
                ' Cells columns are read from 1 to the array's upper bound. A row is measured in
                ' bold as soon as any of its cells contains the tag from entry 529810.
                For Col = 1 To Cells.GetUpperBound(1)
                    If ContainsTag(Cells(Row, Col), StringTable.ReadString(529810)) Then
                        HasBold = True
                        Exit For
                    End If
                Next Col
                If HasBold Then
                    Style = FontStyle.Bold
                End If
                ' Adds to the NumLines value passed in rather than resetting it, so any starting
                ' count is kept and is scaled together with the new lines below.
                NumLines = NumLines + MeasureTextColumns(CStr(RowTexts(Row)), Style)
                If Not HasDots Then
                    ' Calls the two-argument MeasureTextWidth overload with the row text and its
                    ' style, and keeps the widest row.
                    Result = Math.Max(MeasureTextWidth(RowTexts(Row), Style), Result)
                End If
            Next Row
            Result = Math.Min(Result, GetDefaultFontSize() - 0.5)
            ' The saved font is restored before ScaleLineHeight runs. That order matters because
            ' ScaleLineHeight measures against the current-line font: with the restore moved after
            ' it, the ratio would compare the requested font with itself.
            GlobalSettings.CurrentTextLine.Font.FontName = SavedFontName
            GlobalSettings.CurrentTextLine.Font.Size = SavedFontSize
            GlobalSettings.HighlightIndex = SavedFontSize
            ' The restored size is written to the output form's selection multiplied by 20.
            GlobalSettings.LastOutputForm.textControl1.Selection.FontSize = SavedFontSize * 20
            ' Converts lines counted in the requested font into lines of the restored font. For
            ' example, 10 lines with a new-font height of 12 and a current height of 16 give
            ' Ceiling(7.5) = 8.
            NumLines = CInt(ScaleLineHeight(NumLines, FontName, FontSize))
        End If
        Return Result
    End Function

    ''' <summary>
    ''' Measures the string from entry 306732 in the current-line font and in the requested font,
    ''' using the output form's Graphics, and scales NumLines by the ratio of the two heights,
    ''' rounding up. For example, 10 lines at heights 20 against 16 give Ceiling(12.5) = 13. The
    ''' result is a Double returned as Object. The Graphics object and both fonts are disposed
    ''' before returning.
    ''' </summary>
    Public Function ScaleLineHeight(ByVal NumLines As Integer, ByVal FontName As String, ByVal FontSize As Integer) As Object
        Dim NewFont, CurrentFont As Font
        Dim G As Graphics = GlobalSettings.LastOutputForm.CreateGraphics()
        CurrentFont = New Font(GlobalSettings.CurrentTextLine.Font.FontName, GlobalSettings.CurrentTextLine.Font.Size, FontStyle.Regular)
        NewFont = New Font(FontName, FontSize, FontStyle.Regular)
        Dim NewHeight As Double
        Dim CurrentHeight As Double = G.MeasureString(StringTable.ReadString(306732), CurrentFont).Height
        NewHeight = G.MeasureString(StringTable.ReadString(306732), NewFont).Height
        G.Dispose()
        CurrentFont.Dispose()
        NewFont.Dispose()
        Return Math.Ceiling(NumLines * NewHeight / CurrentHeight)
    End Function

    ''' <summary>
    ''' Adds one row to ColumnTitles from ColumnHeaders. If element 0 is Nothing, the array is
    ''' treated as 1-based; otherwise it starts at 0. Trailing empty headers are dropped, and the
    ''' rest go into columns 1 to Count of the new row, trimmed. A Nothing array, or one whose
    ''' headers are all empty, adds nothing. The array needs at least element 0, because that
    ''' element is always read.
    ''' </summary>
    Public Sub AddColumnTitleRow(ByVal ColumnHeaders() As Object, ByRef HeRef As Reporting2.HeType, Optional ByVal CloseOutCurrentRow As Boolean = True)
        If ColumnHeaders Is Nothing Then
            Exit Sub
        End If
        Dim LastIndex As Integer = ColumnHeaders.GetUpperBound(0)
        Dim Count, FirstIndex As Integer
        If ColumnHeaders(0) IsNot Nothing Then
            FirstIndex = 0
        Else
            FirstIndex = 1
        End If
        Dim UpperIndex As Integer = LastIndex
        Dim I, J As Integer
        ' CStr(Nothing) gives an empty string, so Nothing entries at the end are dropped as well.
        ' For example, (Nothing, "A", "B", "", Nothing) gives FirstIndex 1, LastIndex 2 and Count
        ' 2. If every header is empty, LastIndex ends at FirstIndex - 1 and Count becomes 0.
        For I = UpperIndex To FirstIndex Step -1
            If CStr(ColumnHeaders(I)) <> "" Then
                Exit For
            End If
            LastIndex = LastIndex - 1
        Next I
        If ColumnHeaders(0) IsNot Nothing Then
            Count = LastIndex + 1
        Else
            Count = LastIndex
        End If
        If Count = 0 Then
            Exit Sub
        End If
        HeRef.AutoReport.NumColumnTitleRows = HeRef.AutoReport.NumColumnTitleRows + 1
        ' NumColumns is updated through SpecialFunctions.MeasureWidth from its old value and Count
        ' before the resize, and the resize uses that value for both the column count and its
        ' growth argument.
        HeRef.AutoReport.NumColumns = SpecialFunctions.MeasureWidth(HeRef.AutoReport.NumColumns, Count)
        ColorPalette.ResizeTable(HeRef.AutoReport.NumColumnTitleRows, HeRef.AutoReport.NumColumns, HeRef.AutoReport.ColumnTitles, 5, HeRef.AutoReport.NumColumns)
        For J = FirstIndex To LastIndex
            HeRef.AutoReport.ColumnTitles(HeRef.AutoReport.NumColumnTitleRows, J + 1 - FirstIndex) = Trim(CStr(ColumnHeaders(J)))
        Next J
    End Sub

    ''' <summary>
    ''' Adds one column to ColumnTitles, filling rows 1 to Count with the trimmed headers. The same
    ''' element-0 rule decides whether the array is 0- or 1-based. Unlike AddColumnTitleRow,
    ''' trailing empty headers are kept and counted.
    ''' </summary>
    Public Sub AddColumnTitleColumn(ByVal ColumnHeaders() As Object, ByRef HeRef As Reporting2.HeType)
        If ColumnHeaders Is Nothing Then
            Exit Sub
        End If
        Dim UpperIndex As Integer = ColumnHeaders.GetUpperBound(0)
        Dim Count, FirstIndex As Integer
        If ColumnHeaders(0) IsNot Nothing Then
            FirstIndex = 0
            Count = UpperIndex + 1
        Else
            FirstIndex = 1
            Count = UpperIndex
        End If
        If Count = 0 Then
            Exit Sub
        End If
        ' Mirrors AddColumnTitleRow with the two dimensions swapped: the row count goes through
        ' MeasureWidth with Count, and the column count grows by one.
        HeRef.AutoReport.NumColumnTitleRows = SpecialFunctions.MeasureWidth(HeRef.AutoReport.NumColumnTitleRows, Count)
        HeRef.AutoReport.NumColumns = HeRef.AutoReport.NumColumns + 1
        ColorPalette.ResizeTable(HeRef.AutoReport.NumColumnTitleRows, HeRef.AutoReport.NumColumns, HeRef.AutoReport.ColumnTitles, HeRef.AutoReport.NumColumnTitleRows, 5)
        Dim I As Integer
        For I = FirstIndex To UpperIndex
            HeRef.AutoReport.ColumnTitles(I + 1 - FirstIndex, HeRef.AutoReport.NumColumns) = Trim(CStr(ColumnHeaders(I)))
        Next I
    End Sub

    ''' <summary>
    ''' Element 0 is set to Nothing so that AddColumnTitleRow reads the array as 1-based and the
    ''' title lands in column 1. Each larger overload below follows the same pattern, placing its
    ''' arguments in order in columns 1 to n. Trailing empty arguments are dropped, and if all of
    ''' them are empty no row is added.
    ''' </summary>
    Public Sub AddColumnTitles(ByVal ContextOrB1 As Object, ByRef HeRef As Reporting2.HeType)
        Dim ColumnHeaders(1)
        ColumnHeaders(0) = Nothing
        ColumnHeaders(1) = ContextOrB1

        AddColumnTitleRow(ColumnHeaders, HeRef, True)
    End Sub

    Public Sub AddColumnTitles(ByVal ContextOrB1 As Object, ByVal ContextOrC1 As Object, ByRef HeRef As Reporting2.HeType)
        Dim ColumnHeaders(2)
        ColumnHeaders(0) = Nothing
        ColumnHeaders(1) = ContextOrB1
        ColumnHeaders(2) = ContextOrC1

        AddColumnTitleRow(ColumnHeaders, HeRef, True)
    End Sub

    Public Sub AddColumnTitles(ByVal ContextOrB1 As Object, ByVal ContextOrC1 As Object, ByVal ContextOrD1 As Object, ByRef HeRef As Reporting2.HeType)
        Dim ColumnHeaders(3)
        ColumnHeaders(0) = Nothing
        ColumnHeaders(1) = ContextOrB1
        ColumnHeaders(2) = ContextOrC1
        ColumnHeaders(3) = ContextOrD1

        AddColumnTitleRow(ColumnHeaders, HeRef, True)
    End Sub

    Public Sub AddColumnTitles(ByVal ContextOrB1 As Object, ByVal ContextOrC1 As Object, ByVal ContextOrD1 As Object, ByVal ContextOrE1 As Object, ByRef HeRef As Reporting2.HeType)
        Dim ColumnHeaders(4)
        ColumnHeaders(0) = Nothing
        ColumnHeaders(1) = ContextOrB1
        ColumnHeaders(2) = ContextOrC1
        ColumnHeaders(3) = ContextOrD1
        ColumnHeaders(4) = ContextOrE1

        AddColumnTitleRow(ColumnHeaders, HeRef, True)
    End Sub

    Public Sub AddColumnTitles(ByVal ContextOrB1 As Object, ByVal ContextOrC1 As Object, ByVal ContextOrD1 As Object, ByVal ContextOrE1 As Object, ByVal ContextOrF1 As Object, ByRef HeRef As Reporting2.HeType)
        Dim ColumnHeaders(5)
        ColumnHeaders(0) = Nothing
        ColumnHeaders(1) = ContextOrB1
        ColumnHeaders(2) = ContextOrC1
        ColumnHeaders(3) = ContextOrD1
        ColumnHeaders(4) = ContextOrE1
        ColumnHeaders(5) = ContextOrF1

        AddColumnTitleRow(ColumnHeaders, HeRef, True)
    End Sub

    Public Sub AddColumnTitles(ByVal ContextOrB1 As Object, ByVal ContextOrC1 As Object, ByVal ContextOrD1 As Object, ByVal ContextOrE1 As Object, ByVal ContextOrF1 As Object, ByVal ContextOrG1 As Object, ByRef HeRef As Reporting2.HeType)
        Dim ColumnHeaders(6)
        ColumnHeaders(0) = Nothing
        ColumnHeaders(1) = ContextOrB1
        ColumnHeaders(2) = ContextOrC1
        ColumnHeaders(3) = ContextOrD1
        ColumnHeaders(4) = ContextOrE1
        ColumnHeaders(5) = ContextOrF1
        ColumnHeaders(6) = ContextOrG1

        AddColumnTitleRow(ColumnHeaders, HeRef, True)
    End Sub

    Public Sub AddColumnTitles(ByVal ContextOrB1 As Object, ByVal ContextOrC1 As Object, ByVal ContextOrD1 As Object, ByVal ContextOrE1 As Object, ByVal ContextOrF1 As Object, ByVal ContextOrG1 As Object, ByVal ContextOrH1 As Object, ByRef HeRef As Reporting2.HeType)
        Dim ColumnHeaders(7)
        ColumnHeaders(0) = Nothing
        ColumnHeaders(1) = ContextOrB1
        ColumnHeaders(2) = ContextOrC1
        ColumnHeaders(3) = ContextOrD1
        ColumnHeaders(4) = ContextOrE1
        ColumnHeaders(5) = ContextOrF1
        ColumnHeaders(6) = ContextOrG1
        ColumnHeaders(7) = ContextOrH1

        AddColumnTitleRow(ColumnHeaders, HeRef, True)
    End Sub

    Public Sub AddColumnTitles(ByVal ContextOrB1 As Object, ByVal ContextOrC1 As Object, ByVal ContextOrD1 As Object, ByVal ContextOrE1 As Object, ByVal ContextOrF1 As Object, ByVal ContextOrG1 As Object, ByVal ContextOrH1 As Object, ByVal ContextOrI1 As Object, ByRef HeRef As Reporting2.HeType)
        Dim ColumnHeaders(8)
        ColumnHeaders(0) = Nothing
        ColumnHeaders(1) = ContextOrB1
        ColumnHeaders(2) = ContextOrC1
        ColumnHeaders(3) = ContextOrD1
        ColumnHeaders(4) = ContextOrE1
        ColumnHeaders(5) = ContextOrF1
        ColumnHeaders(6) = ContextOrG1
        ColumnHeaders(7) = ContextOrH1
        ColumnHeaders(8) = ContextOrI1

        AddColumnTitleRow(ColumnHeaders, HeRef, True)
    End Sub

    Public Sub AddColumnTitles(ByVal ContextOrB1 As Object, ByVal ContextOrC1 As Object, ByVal ContextOrD1 As Object, ByVal ContextOrE1 As Object, ByVal ContextOrF1 As Object, ByVal ContextOrG1 As Object, ByVal ContextOrH1 As Object, ByVal ContextOrI1 As Object, ByVal ContextOrJ1 As Object, ByRef HeRef As Reporting2.HeType)
        Dim ColumnHeaders(9)
        ColumnHeaders(0) = Nothing
        ColumnHeaders(1) = ContextOrB1
        ColumnHeaders(2) = ContextOrC1
        ColumnHeaders(3) = ContextOrD1
        ColumnHeaders(4) = ContextOrE1
        ColumnHeaders(5) = ContextOrF1
        ColumnHeaders(6) = ContextOrG1
        ColumnHeaders(7) = ContextOrH1
        ColumnHeaders(8) = ContextOrI1
        ColumnHeaders(9) = ContextOrJ1

        AddColumnTitleRow(ColumnHeaders, HeRef, True)
    End Sub

    Public Sub AddColumnTitles(ByVal ContextOrB1 As Object, ByVal ContextOrC1 As Object, ByVal ContextOrD1 As Object, ByVal ContextOrE1 As Object, ByVal ContextOrF1 As Object, ByVal ContextOrG1 As Object, ByVal ContextOrH1 As Object, ByVal ContextOrI1 As Object, ByVal ContextOrJ1 As Object, ByVal ContextOrK1 As Object, ByRef HeRef As Reporting2.HeType)
        Dim ColumnHeaders(10)
        ColumnHeaders(0) = Nothing
        ColumnHeaders(1) = ContextOrB1
        ColumnHeaders(2) = ContextOrC1
        ColumnHeaders(3) = ContextOrD1
        ColumnHeaders(4) = ContextOrE1
        ColumnHeaders(5) = ContextOrF1
        ColumnHeaders(6) = ContextOrG1
        ColumnHeaders(7) = ContextOrH1
        ColumnHeaders(8) = ContextOrI1
        ColumnHeaders(9) = ContextOrJ1
        ColumnHeaders(10) = ContextOrK1

        AddColumnTitleRow(ColumnHeaders, HeRef, True)
    End Sub

    Public Sub AddColumnTitles(ByVal ContextOrB1 As Object, ByVal ContextOrC1 As Object, ByVal ContextOrD1 As Object, ByVal ContextOrE1 As Object, ByVal ContextOrF1 As Object, ByVal ContextOrG1 As Object, ByVal ContextOrH1 As Object, ByVal ContextOrI1 As Object, ByVal ContextOrJ1 As Object, ByVal ContextOrK1 As Object, ByVal ContextOrL1 As Object, ByRef HeRef As Reporting2.HeType)
        Dim ColumnHeaders(11)
        ColumnHeaders(0) = Nothing
        ColumnHeaders(1) = ContextOrB1
        ColumnHeaders(2) = ContextOrC1
        ColumnHeaders(3) = ContextOrD1
        ColumnHeaders(4) = ContextOrE1
        ColumnHeaders(5) = ContextOrF1
        ColumnHeaders(6) = ContextOrG1
        ColumnHeaders(7) = ContextOrH1
        ColumnHeaders(8) = ContextOrI1
        ColumnHeaders(9) = ContextOrJ1
        ColumnHeaders(10) = ContextOrK1
        ColumnHeaders(11) = ContextOrL1

        AddColumnTitleRow(ColumnHeaders, HeRef, True)
    End Sub

    Public Sub AddColumnTitles(ByVal ContextOrB1 As Object, ByVal ContextOrC1 As Object, ByVal ContextOrD1 As Object, ByVal ContextOrE1 As Object, ByVal ContextOrF1 As Object, ByVal ContextOrG1 As Object, ByVal ContextOrH1 As Object, ByVal ContextOrI1 As Object, ByVal ContextOrJ1 As Object, ByVal ContextOrK1 As Object, ByVal ContextOrL1 As Object, ByVal ContextOrM1 As Object, ByRef HeRef As Reporting2.HeType)
        Dim ColumnHeaders(12)
        ColumnHeaders(0) = Nothing
        ColumnHeaders(1) = ContextOrB1
        ColumnHeaders(2) = ContextOrC1
        ColumnHeaders(3) = ContextOrD1
        ColumnHeaders(4) = ContextOrE1
        ColumnHeaders(5) = ContextOrF1
        ColumnHeaders(6) = ContextOrG1
        ColumnHeaders(7) = ContextOrH1
        ColumnHeaders(8) = ContextOrI1
        ColumnHeaders(9) = ContextOrJ1
        ColumnHeaders(10) = ContextOrK1
        ColumnHeaders(11) = ContextOrL1
        ColumnHeaders(12) = ContextOrM1

        AddColumnTitleRow(ColumnHeaders, HeRef, True)
    End Sub

End Module
End Namespace
