' Builds the delimited text rows that describe each control on a layout panel, and declares the
' enums and structures the panel loader shares. Each builder increments the current column's
' Sequence counter in Steps, fills a one-based parts array with fields such as type, column,
' spacing, position and size, and joins them with the string from table entry 78222. BuildRow,
' BuildLine and BuildSpreadsheet then call UpdateState, so each row affects the layout of the
' next. When the layout is not stacked, those three first shift Padding and LabelWidth according
' to Mode. The order of calls therefore matters. JoinColumnNames separately rewrites a column
' list, giving numeric entries a prefix.
Option Strict On
Option Explicit On

Namespace Reporting
Partial Module PanelLoader

    Public Partial Structure LayoutState

        ''' <summary>
        ''' Shared worker for button rows, producing a 14-field row; the kind passed to UpdateState
        ''' is derived from buttonType, and zero in xPos, yPos or size means the current Padding,
        ''' LabelWidth or RowHeight is used instead.
        ''' </summary>
        Private Function BuildRow(ByVal buttonType As ZENDEZO.Enums._ButtonType, ByVal name As String, ByVal caption As String, ByVal id As Integer, ByVal tabIndex As Integer, Optional ByVal text As String = "", Optional ByVal size As Integer = 0, Optional ByVal xPos As Integer = 0, Optional ByVal yPos As Integer = 0, Optional ByVal height As Integer = 0, Optional ByVal spaceBefore As Integer = 0, Optional ByVal spaceAfter As Integer = 0, Optional ByVal extra1 As Integer = 0, Optional ByVal extra2 As Integer = 0) As String
            Dim result As String
            Dim kind As FieldKind = StateFromButtonType(buttonType)
            Dim count As Integer
            Dim parts() As String
            ' Spacing is worked out before Padding is shifted below, from the caller's
            ' spaceBefore, spaceAfter and height.
            Dim spacing As Integer = GetButtonSpacing(buttonType, spaceBefore, spaceAfter, height, False)

            ' The shift changes the structure's own fields and is not undone, so every non-stacked
            ' call in Indented mode adds another 10 to Padding; for example, Padding 30 becomes 40
            ' before it is written into field 5.
            If Not IsStacked Then
                Select Case Mode
                    Case FieldKind.Indented
                        Padding = Padding + 10
                    Case FieldKind.Grouped
                        Padding = Padding + 7
                        LabelWidth = LabelWidth - 10
                End Select
            End If

            Dim k As Integer
            ' Each column keeps its own running counter, so the first row built in a column is
            ' numbered 1, the next 2, and so on.
            Steps(ColumnCount).Sequence += 1
            count = 14
            ReDim parts(count)
            parts(1) = CStr(Steps(ColumnCount).Sequence)
            parts(2) = CInt(buttonType).ToString
            ' The column is written as ColumnCount minus one, so column 1 appears in the row as 0.
            parts(3) = CStr(ColumnCount - 1)
            parts(4) = CStr(spacing)
            ' Position is one field holding two numbers joined by the string from entry 50523;
            ' with xPos = 0, Padding = 40 and yPos = 25, it reads 40, that string, then 25.
            parts(5) = CStr(If(xPos = 0, Padding, xPos)) & StringTable.ReadString(50523) & CStr(If(yPos = 0, LabelWidth, yPos))
            parts(6) = CStr(height)
            parts(7) = CStr(If(size = 0, RowHeight, size))
            parts(8) = tabIndex.ToString
            parts(9) = caption.ToString
            parts(10) = id.ToString
            parts(11) = name
            parts(12) = text
            parts(13) = extra1.ToString
            parts(14) = extra2.ToString
            ' The separator goes only between fields, so a 14-field row contains 13 separators and
            ' neither starts nor ends with one.
            For k = 1 To count
                result = result & parts(k) & If(k < count, StringTable.ReadString(78222), "")
            Next

            ' Runs after the row text is complete, so the state change affects only later rows,
            ' not this one.
            UpdateState(kind, Mode, IsFirstRow, spaceBefore, IsWide)
            Return result
        End Function

        ''' <summary>
        ''' Public entry for button rows: reorders its parameters into BuildRow's order, passes
        ''' height through ScaleHeight first, and fixes both trailing extra fields at 0.
        ''' </summary>
        Public Function BuildButton(ByVal buttonType As ZENDEZO.Enums._ButtonType, ByVal name As String, ByVal caption As String, ByVal id As Integer, ByVal tabIndex As Integer, Optional ByVal height As Integer = 0, Optional ByVal size As Integer = 0, Optional ByVal xPos As Integer = 0, Optional ByVal yPos As Integer = 0, Optional ByVal text As String = "", Optional ByVal spaceBefore As Integer = 0, Optional ByVal spaceAfter As Integer = 0) As String
            Return BuildRow(buttonType, name, caption, id, tabIndex, text, size, xPos, yPos, ScaleHeight(height), spaceBefore, spaceAfter, 0, 0)
        End Function

        ''' <summary>
        ''' Emits a 10-field vertical spacer row without the Mode-based shift or an UpdateState
        ''' call; its last four fields come fixed from the string table.
        ''' </summary>
        Public Function BuildSpacer(ByVal height As Integer) As String
            Dim offset As Integer = RunningOffset
            Dim count As Integer
            Dim result As String
            Dim parts() As String
            Dim spacing As Integer = GetButtonSpacing(ZENDEZO.Enums._ButtonType.VertSpacer_28, 0, height, 0, False)
            Dim k As Integer

            Steps(ColumnCount).Sequence += 1
            count = 10
            ReDim parts(count)
            parts(1) = CStr(Steps(ColumnCount).Sequence)
            parts(2) = CStr(CInt(ZENDEZO.Enums._ButtonType.VertSpacer_28))
            parts(3) = CStr(ColumnCount - 1)
            ' Field 4 here is the current RunningOffset plus 5, not the computed spacing; with
            ' RunningOffset 100 the field reads 105.
            parts(4) = CStr(offset + 5)
            parts(5) = CStr(Padding)
            parts(6) = CStr(height)
            parts(7) = StringTable.ReadString(6235)
            parts(8) = StringTable.ReadString(5922)
            parts(9) = StringTable.ReadString(28406)
            parts(10) = StringTable.ReadString(1436431)
            For k = 1 To count
                result = result & parts(k) & If(k < count, StringTable.ReadString(78222), "")
            Next
            Return result
        End Function

        ''' <summary>
        ''' Emits a 10-field horizontal line row, always recorded to UpdateState as FieldKind.Line.
        ''' </summary>
        Public Function BuildLine(Optional ByVal width As Integer = 0, Optional ByVal xPos As Integer = 0, Optional ByVal spaceBefore As Integer = 0, Optional ByVal spaceAfter As Integer = 0) As String
            Dim result As String
            Dim count As Integer
            Dim parts() As String
            Dim spacing As Integer = GetButtonSpacing(ZENDEZO.Enums._ButtonType.Line_51, spaceBefore, spaceAfter, 0, False)

            If Not IsStacked Then
                Select Case Mode
                    Case FieldKind.Indented
                        Padding = Padding + 10
                    Case FieldKind.Grouped
                        Padding = Padding + 7
                        LabelWidth = LabelWidth - 10
                End Select
            End If

            Dim k As Integer
            Steps(ColumnCount).Sequence += 1
            count = 10
            ReDim parts(count)
            parts(1) = CStr(Steps(ColumnCount).Sequence)
            parts(2) = CInt(ZENDEZO.Enums._ButtonType.Line_51).ToString
            parts(3) = CStr(ColumnCount - 1)
            parts(4) = CStr(spacing)
            parts(5) = CStr(If(xPos = 0, Padding, xPos))
            parts(6) = CStr(0)
            ' A width of 0 falls back to 595, and field 6, the height, is always 0.
            parts(7) = CStr(If(width = 0, 595, width))
            parts(8) = StringTable.ReadString(15362)
            parts(9) = StringTable.ReadString(5922)
            parts(10) = StringTable.ReadString(534276)
            For k = 1 To count
                result = result & parts(k) & If(k < count, StringTable.ReadString(78222), "")
            Next

            UpdateState(FieldKind.Line, Mode, IsFirstRow, spaceBefore, IsWide)
            Return result
        End Function

        ''' <summary>
        ''' Like BuildRow but with a fixed Spreadsheet type, 11 fields, and the caller's key in
        ''' place of id and name.
        ''' </summary>
        Public Function BuildSpreadsheet(ByVal key As String, ByVal caption As String, ByVal tabIndex As Integer, Optional ByVal text As String = "", Optional ByVal size As Integer = 0, Optional ByVal xPos As Integer = 0, Optional ByVal yPos As Integer = 0, Optional ByVal height As Integer = 0, Optional ByVal spaceBefore As Integer = 0, Optional ByVal spaceAfter As Integer = 0) As String
            Dim result As String
            Dim kind As FieldKind = FieldKind.Spreadsheet
            Dim count As Integer
            Dim parts() As String
            Dim spacing As Integer = GetButtonSpacing(ZENDEZO.Enums._ButtonType.Spreadsheet_101, spaceBefore, spaceAfter, height, False)

            If Not IsStacked Then
                Select Case Mode
                    Case FieldKind.Indented
                        Padding = Padding + 10
                    Case FieldKind.Grouped
                        Padding = Padding + 7
                        LabelWidth = LabelWidth - 10
                End Select
            End If

            Dim k As Integer
            Steps(ColumnCount).Sequence += 1
            count = 11
            ReDim parts(count)
            parts(1) = CStr(Steps(ColumnCount).Sequence)
            parts(2) = CInt(ZENDEZO.Enums._ButtonType.Spreadsheet_101).ToString
            parts(3) = CStr(ColumnCount - 1)
            parts(4) = CStr(spacing)
            parts(5) = CStr(If(xPos = 0, Padding, xPos)) & StringTable.ReadString(50523) & CStr(If(yPos = 0, LabelWidth, yPos))
            parts(6) = CStr(height)
            parts(7) = CStr(If(size = 0, RowHeight, size))
            parts(8) = tabIndex.ToString
            parts(9) = caption.ToString
            parts(10) = key
            parts(11) = text
            For k = 1 To count
                result = result & parts(k) & If(k < count, StringTable.ReadString(78222), "")
            Next

            UpdateState(kind, Mode, IsFirstRow, spaceBefore, IsWide)
            Return result
        End Function

        ''' <summary>
        ''' Rewrites a column list while keeping its group separators and any single leading or
        ''' trailing separator. Numeric words that are not excluded become the prefix string from
        ''' entry 295317 followed by their absolute value, so -3 comes out as that prefix and 3. All
        ''' other words pass through unchanged.
        ''' </summary>
        Public Function JoinColumnNames(ByVal columns As String, Optional ByVal exclude As String = "") As String
            Dim keep As Boolean
            Dim groups(0) As String
            Dim words(0) As String
            Dim leading, trailing As Boolean
            Dim groupCount, wordCount, excludedCount As Integer
            Dim result As String
            Dim excluded(0) As String

            ' One leading and one trailing separator are stripped before splitting and added back
            ' at the end, so they do not create empty groups.
            If Left(columns, 1) = StringTable.ReadString(78222) Then
                columns = Right(columns, columns.Length - 1)
                leading = True
            End If
            If Right(columns, 1) = StringTable.ReadString(78222) Then
                columns = Left(columns, columns.Length - 1)
                trailing = True
            End If

            ' The exclusion list only stops the numeric rewrite; excluded words are still copied
            ' into the result.
            excludedCount = SeriesModule.NormalizeAndSplit(exclude, excluded)
            groupCount = SeriesModule.SplitByAnyChar(columns, StringTable.ReadString(37484), groups)

            Dim groupIndex, wordIndex, excludedIndex As Integer
            For groupIndex = 1 To groupCount
                wordCount = SeriesModule.SplitOnSpaces(groups(groupIndex), words)
                For wordIndex = 1 To wordCount
                    If words(wordIndex) <> "" Then
                        keep = True
                        ' Compares case-sensitively against every excluded entry, with no early
                        ' exit; any single match clears keep.
                        For excludedIndex = 1 To excludedCount
                            If words(wordIndex) = excluded(excludedIndex) Then
                                keep = False
                            End If
                        Next
                        ' Words equal to the string from entry 5922 are never rewritten, even if
                        ' they count as numeric.
                        If keep And IsNumeric(words(wordIndex)) And Not (words(wordIndex) = StringTable.ReadString(5922)) Then
                            result = result & StringTable.ReadString(295317) & CStr(Math.Abs(CInt(words(wordIndex))))
                        Else
                            result &= words(wordIndex)
                        End If
                        ' Word and group separators are added by position, so the last word of a
                        ' group and the last group get none.
                        result &= If(wordIndex < wordCount, StringTable.ReadString(50523), "")
                    End If
                Next
                result &= If(groupIndex < groupCount, StringTable.ReadString(37484), "")
            Next

            If leading Then
                result = StringTable.ReadString(78222) & result
            End If
            If trailing Then
                result &= StringTable.ReadString(78222)
            End If
            Return result
        End Function
    End Structure

    Public Enum ValueKind As Integer
        Skip = 0
        Plain = 1
        Replaced = 2
        Wrapped = 3
        ArrayItems = 4
        Unknown = 5
    End Enum

    Public Enum ExportFormat As Integer
        Csv = 1
        Tsv = 2
        Xlsx = 3
    End Enum

    Partial Public Structure OutputState
        ''' <summary>
        ''' Holds a grid of string cells with per-column widths and types and per-row heights; the
        ''' code here only declares it.
        ''' </summary>
        Friend RowCount As Integer
        Friend ColumnCount As Integer
        Friend FirstRow As Integer
        Friend FirstColumn As Integer
        Friend ColumnWidths() As Single
        Friend HeaderRows As Integer
        Friend ColumnTypes() As Integer
        Friend RowHeights() As Single
        Friend Cells(,) As String
        Friend CurrentRow As Integer
        Friend CurrentColumn As Integer
        Friend Decimals As Integer
        Friend Flags As Integer
    End Structure

    Public Structure LayoutStep
        ''' <summary>
        ''' Incremented by every row builder through Steps(ColumnCount), giving each row its number
        ''' within its column.
        ''' </summary>
        Public Sequence As Integer
        Public Column3 As Integer
        Public Span As Integer
        Public Extent As Integer
        Public IsVisible As Boolean
        Public IsChecked As Boolean
    End Structure

    Public Structure LayoutItem
        Public Indexes() As Integer
    End Structure

    ''' <summary>
    ''' Placeholder captions for column and file selectors; as constants they need no instance.
    ''' </summary>
    Public Structure Prompts
        Public Const SelectColumn As String = "[Select a Column...]"
        Public Const SelectColumns As String = "[Select One or More Columns...]"
        Public Const SelectColumnsNext As String = "[Select One or More Columns Here and/or in the Next Box...]"
        Public Const SelectColumnsPrevious As String = "[Select One or More Columns Here and/or in the Previous Box...]"
        Public Const SelectColumnsHereNext As String = "[Select Column(s) Here and/or in the Next Box...]"
        Public Const SelectColumnsHerePrevious As String = "[Select Column(s) Here and/or in the Previous Box...]"
        Public Const SelectColumnAbove As String = "[Select a Column Here and/or Above...]"
        Public Const SelectColumnsNextBoxes As String = "[Select One or More Columns Here or in the Next Boxes...]"
        Public Const SelectColumnsPreviousBoxes As String = "[Select One or More Columns Here or in the Previous Boxes...]"
        Public Const SelectColumnsInSet As String = "[Select One or More Columns in at Least One of this Set...]"
        Public Const SelectTwoOrMoreColumns As String = "[Select Two or More Columns...]"
        Public Const SelectDataFile As String = "[Select an RENLEVO Data File...]"
        Public Const SelectOutputFile As String = "[Select an RENLEVO Data File for Output...]"
        Public Const OptionalOutputFile As String = "[(Optional) Select an RENLEVO Data File for Output...]"
        Public Const OptionalColumn As String = "[(Optional) Select a Column...]"
        Public Const OptionalColumns As String = "[(Optional) Select One or More Columns... ]"
        Public Const OptionalColumnShort As String = "[(Optional) Column...]"
        Public Const SelectCsvFile As String = "[Select a CSV Data File Path and Name...]"

        Private unused As Integer
    End Structure

    Public Enum PanelKind As Integer
        Standard = 0
        Alternate = 1
        GroupCount = 2
        SingleList = 3
        TwoLists = 4
    End Enum

    ''' <summary>
    ''' Indented and Grouped are the Mode values that make the row builders shift Padding and
    ''' LabelWidth; BuildLine and BuildSpreadsheet pass Line and Spreadsheet to UpdateState.
    ''' </summary>
    Public Enum FieldKind As Integer
        None = 0
        [Default] = 1
        Indented = 2
        Grouped = 3
        Header = 4
        Footer = 5
        Checkbox = 6
        Dropdown = 7
        TextBox = 8
        Numeric = 9
        Radio = 10
        Label = 11
        VertSpacer = 12
        Group = 13
        Submit = 14
        Line = 15
        Spreadsheet = 16
        Picker = 17
        Link = 18
    End Enum

    Public Structure Entry
        Friend Id As Integer
        Friend ParentId As Integer
        Friend Kind As Integer
        Friend Row As Integer
        Friend Column As Integer
        Friend Name As String
        Friend Caption As String
    End Structure

End Module
End Namespace
