Option Strict Off
Option Explicit On
Namespace Reporting
Partial Module AutoReportModule
    ''' <summary>
    ''' Highlights each column whose last title row matches one of the names in d.
    ''' </summary>
    Public Sub ApplyToColumns(ByVal d() As String, ByRef e As Reporting2.HeType)

        ' A LabelFontSize of 0 turns highlighting off entirely. ApplyToColumn makes the same
        ' check, so a single column call also respects it.
        If GlobalSettings.LabelFontSize = 0 Then Exit Sub

        Dim g As String

        ' Each title is matched on its own, in the order given. If d is Nothing, For Each raises
        ' an error, unless the font-size check above has already exited.
        For Each g In d
            ApplyToColumn(g, e)
        Next g

    End Sub

    ''' <summary>
    ''' e is ByRef, so AddHighlightedColumn works on the caller's own variable rather than on a copy
    ''' of it.
    ''' </summary>
    Public Sub ApplyToColumn(ByVal d As String, ByRef e As Reporting2.HeType)

        If GlobalSettings.LabelFontSize = 0 Then Exit Sub

        Dim g As Integer, i As Integer

        g = 0
        ' Columns are numbered from 1. When NumColumns is 0 or negative the loop doesn't run and
        ' nothing is highlighted.
        For i = 1 To e.AutoReport.NumColumns
            ' Only the last title row is compared, after trimming both sides. With the two-row
            ' title in the NumColumnTitleRows example, "SE" or " est " matches a column, but
            ' "parms" in the upper row never does. ColumnTitles must reach at least row
            ' NumColumnTitleRows and column NumColumns, or this index fails.
            If Trim(e.AutoReport.ColumnTitles(e.AutoReport.NumColumnTitleRows, i)) = Trim(d) Then
                AddHighlightedColumn(i, e)
                ' Only the first column whose title matches is highlighted. A later column with
                ' the same title is left alone, and a title that matches nothing changes nothing.
                Exit For
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Serializable covers every field. The Object arrays must hold only serializable values, or
    ''' serializing the whole report fails.
    ''' </summary>
    <System.Serializable()> Public Structure AutoReportType
        Implements ICloneable

        'The Title of the report.
        Public ReportTitle As String
        Public TreeReportTitle As String
        Public TreeReportTitleAddText As String
        Public ReportSubTitle As String
        'The number of lines of text in each Subheadings1 to be displayed below the SubTitle line.  If the text
        '   line contains a "|" character, multiple lines of text (separated by the "|" character) are displayed in section.
        '   Use NumSubheadings1 = 0, to suppress output of the Subheadings1 line.
        Public NumSubheadings1 As Integer
        Public NumSubheadings2 As Integer
        Public NumSubheadings3 As Integer
        Public NumSubheadings4 As Integer
        'The number of lines of text in each BottomInfo1 to be displayed below the last line of the table and above the first 
        '    line of any footers.  Use NumBottomInfos1 = 0, to suppress output of the BottomInfo1 line.
        Public NumBottomInfos1 As Integer
        Public NumBottomInfos2 As Integer
        'Defines the number of lines of text to appear at these locations.  Use NumFooters1 = 0, to
        '   suppress output of the Footers1 line.
        Public NumFooters1 As Integer
        Public NumFooters2 As Integer
        Public NumFooters3 As Integer
        Public NumFooters4 As Integer
        'Number of lines in the Definitions to be displayed at the end of the report
        Public NumDefinitions As Integer

        'Contains a sequence of character strings to be displayed below the SubTitle line.  If an element of the Subheadings1 array
        '   contains a "|" character, the line is broken at that point and the following text begins on a new line.
        Public Subheadings1() As Object
        Public Subheadings2() As Object
        Public Subheadings3() As Object
        Public Subheadings4() As Object
        'An array similar to the Footers1 variable.  The BottomInfo1 array lines are output immediately after the last
        '   row of the table and before the Footers1 lines.
        Public BottomInfo1() As Object
        Public BottomInfo2() As Object
        'Similar to the Subheadings1 variable, however these lines are output at the bottom of the page.
        Public Footers1() As Object
        Public Footers2() As Object
        Public Footers3() As Object
        Public Footers4() As Object
        'An array of character strings containing the definitions of symbols to be described at the bottom of the report.
        Public Definitions() As Object

        'The character width of these lines that have been split using the "|" character.
        Public Subheading1WrapIndent As Integer
        Public Subheading2WrapIndent As Integer
        Public Subheading3WrapIndent As Integer
        Public Subheading4WrapIndent As Integer
        Public BottomInfo1WrapIndent As Integer
        Public BottomInfo2WrapIndent As Integer
        Public Footer1WrapIndent As Integer
        Public Footer2WrapIndent As Integer
        Public Footer3WrapIndent As Integer
        Public Footer4WrapIndent As Integer
        Public DefinitionWrapIndent As Integer
        'These specify the amount by which the spaces between the Columns are expanded (1 = no change, 4 = four times wider).
        Public TableColumnSpacingMultFactor As Single
        'Use this variable if you want to go from left to right and assign the column spacing in output units
        '   on the report.  If a value is zero, then the TableColumnSpacingMultFactor value is used for the column spacing.
        Public FixedColumnSpacings() As Single
        'These specify the amount by which the spaces between the columns can be expanded for the areas specified.
        '   1 = no change, 4 = four times wider.
        Public Subheading1ColumnSpacingMultFactor As Single
        Public Subheading2ColumnSpacingMultFactor As Single
        Public Subheading3ColumnSpacingMultFactor As Single
        Public Subheading4ColumnSpacingMultFactor As Single
        Public BottomInfo1ColumnSpacingMultFactor As Single
        Public BottomInfo2ColumnSpacingMultFactor As Single
        Public Footer1ColumnSpacingMultFactor As Single
        Public Footer2ColumnSpacingMultFactor As Single
        Public Footer3ColumnSpacingMultFactor As Single
        Public Footer4ColumnSpacingMultFactor As Single
        Public DefinitionColumnSpacingMultFactor As Single
        'These variables specify the default column justification for the Subheadings, BottomInfo, and 
        '   Footers lines.
        Public DefaultSubheading1ColumnJustification As MatrixPrintHelpers.Defaults
        Public DefaultSubheading2ColumnJustification As MatrixPrintHelpers.Defaults
        Public DefaultSubheading3ColumnJustification As MatrixPrintHelpers.Defaults
        Public DefaultSubheading4ColumnJustification As MatrixPrintHelpers.Defaults
        Public DefaultBottomInfo1ColumnJustification As MatrixPrintHelpers.Defaults
        Public DefaultBottomInfo2ColumnJustification As MatrixPrintHelpers.Defaults
        Public DefaultFooter1ColumnJustification As MatrixPrintHelpers.Defaults
        Public DefaultFooter2ColumnJustification As MatrixPrintHelpers.Defaults
        Public DefaultFooter3ColumnJustification As MatrixPrintHelpers.Defaults
        Public DefaultFooter4ColumnJustification As MatrixPrintHelpers.Defaults
        'These variables specify the column justification for the Subheadings, BottomInfo, and Footers lines.
        Public Subheading1ColumnJustification() As MatrixPrintHelpers.Defaults
        Public Subheading2ColumnJustification() As MatrixPrintHelpers.Defaults
        Public Subheading3ColumnJustification() As MatrixPrintHelpers.Defaults
        Public Subheading4ColumnJustification() As MatrixPrintHelpers.Defaults
        Public BottomInfo1ColumnJustification() As MatrixPrintHelpers.Defaults
        Public BottomInfo2ColumnJustification() As MatrixPrintHelpers.Defaults
        Public Footer1ColumnJustification() As MatrixPrintHelpers.Defaults
        Public Footer2ColumnJustification() As MatrixPrintHelpers.Defaults
        Public Footer3ColumnJustification() As MatrixPrintHelpers.Defaults
        Public Footer4ColumnJustification() As MatrixPrintHelpers.Defaults
        'This variable specifies the column justification for the ColumnTitles lines and the data in the TableData variable.
        Public DefaultColumnJustification As MatrixPrintHelpers.Defaults
        Public ColumnJustification() As MatrixPrintHelpers.Defaults
        'The number of lines of data in the TableData variable.
        Public NumRows As Integer
        'The number of columns of data in the TableData variable.
        Public NumColumns As Integer
        'The number of lines of titles at the top of each column in the table.  For example, if the title looks like
        '
        '                        parms   
        '    Dep var   #points   est      SE     sig.
        '
        '   then NumColumnTitleRows =2.
        Public NumColumnTitleRows As Integer
        'The array of titles for the columns (name, parms, est, ...). 
        Public ColumnTitles(,) As Object
        'The TableData array contains the values to be displayed in the table.
        Public TableData(,) As Object
        'The precision of the double values in the TableData array.
        Public Precision As ZENDEZO.Enums._Precision
        Public ReportTitleType As BlockKind
        'Used to specify the decimal format of the values in the TableData array.  The AutoDecimalFormat array
        '   specifies the decimal format of each column.
        Public DefaultAutoDecimalFormat As AutoDecimalFormatSpec
        Public AutoDecimalFormat() As AutoDecimalFormatSpec
        'If true, the number of decimals in each column is increased so all unique values have different values.
        Public VariableDecimalsWithinColumns As Boolean
        'If not equal to 0, specifies the number of lines in each block.
        Public LinesPerBlock As Integer
        'If true, the column titles are not rearranged.
        Public DontRearrangeTitles As Boolean
        'If true, strings in the table that represent numbers are converted into double values.
        Public ConvertNumericStringsToDouble As Boolean
        'If true, the report is kept together on one page if possible.
        Public KeepReportTogetherOnOnePage As Boolean
        'Specifies the number of lines per report at which a column spacing adjustment is considered.
        Public LinesOnReportAdjustment As Integer
        'If true, no formatting is done on tagged values.
        Public DoNotFormatTaggedValues As Boolean
        'If not 0, indicates the number of extra horizontal line segments that can be put in one column of the
        '   table.
        Public NumExtraTableHorizontalLineSegments As Integer
        'If true, the first output page does not print the first line of the output report
        Public DontPrintFirstPageLine As Boolean
        'If true, the last output page does not print the last line of the output report
        Public DontPrintLastPageLine As Boolean
        'A list of columns that should be highlighted in a table.
        Public HighlightedColumns() As Integer
        'A character string containing the title for a table header.
        Public TableSubTitle As String

        'Helps to establish the old format
        Public FromMatPrint As Boolean
        'Used to supply the old block algorithm with a fixed block size
        Public BlockSize As Integer
        'Used in Matrix to change the background color
        Public TextHold As String

        ''' <summary>
        ''' Every field must be copied here by hand. A field added to the structure but left out of
        ''' this list comes back in the clone at its default value (0, False or Nothing). Friend
        ''' means code outside this assembly can reach this method only through an ICloneable
        ''' reference.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone

            ' Declared without New, so Result starts with every field at its default. An array
            ' that is Nothing in the source is skipped below and stays Nothing in the clone,
            ' rather than turning into an empty array.
            Dim Result As AutoReportType
            Result.ReportTitle = ReportTitle
            Result.TreeReportTitle = TreeReportTitle
            Result.TreeReportTitleAddText = TreeReportTitleAddText
            Result.ReportSubTitle = ReportSubTitle
            Result.NumSubheadings1 = NumSubheadings1
            Result.NumSubheadings2 = NumSubheadings2
            Result.NumSubheadings3 = NumSubheadings3
            Result.NumSubheadings4 = NumSubheadings4
            Result.NumBottomInfos1 = NumBottomInfos1
            Result.NumBottomInfos2 = NumBottomInfos2
            Result.NumFooters1 = NumFooters1
            Result.NumFooters2 = NumFooters2
            Result.NumFooters3 = NumFooters3
            Result.NumFooters4 = NumFooters4
            Result.NumDefinitions = NumDefinitions
            ' Array.Clone is shallow. The clone gets its own array, so resizing or reassigning an
            ' element doesn't touch the source, but both arrays point at the same element objects.
            ' Strings are immutable, so sharing them is harmless.
            If Not Subheadings1 Is Nothing Then Result.Subheadings1 = Subheadings1.Clone
            If Not Subheadings2 Is Nothing Then Result.Subheadings2 = Subheadings2.Clone
            If Not Subheadings3 Is Nothing Then Result.Subheadings3 = Subheadings3.Clone
            If Not Subheadings4 Is Nothing Then Result.Subheadings4 = Subheadings4.Clone
            If Not BottomInfo1 Is Nothing Then Result.BottomInfo1 = BottomInfo1.Clone
            If Not BottomInfo2 Is Nothing Then Result.BottomInfo2 = BottomInfo2.Clone
            If Not Footers1 Is Nothing Then Result.Footers1 = Footers1.Clone
            If Not Footers2 Is Nothing Then Result.Footers2 = Footers2.Clone
            If Not Footers3 Is Nothing Then Result.Footers3 = Footers3.Clone
            If Not Footers4 Is Nothing Then Result.Footers4 = Footers4.Clone
            If Not Definitions Is Nothing Then Result.Definitions = Definitions.Clone
            Result.Subheading1WrapIndent = Subheading1WrapIndent
            Result.Subheading2WrapIndent = Subheading2WrapIndent
            Result.Subheading3WrapIndent = Subheading3WrapIndent
            Result.Subheading4WrapIndent = Subheading4WrapIndent
            Result.BottomInfo1WrapIndent = BottomInfo1WrapIndent
            Result.BottomInfo2WrapIndent = BottomInfo2WrapIndent
            Result.Footer1WrapIndent = Footer1WrapIndent
            Result.Footer2WrapIndent = Footer2WrapIndent
            Result.Footer3WrapIndent = Footer3WrapIndent
            Result.Footer4WrapIndent = Footer4WrapIndent
            Result.DefinitionWrapIndent = DefinitionWrapIndent
            Result.TableColumnSpacingMultFactor = TableColumnSpacingMultFactor
            ' Single values are copied outright, so the clone's spacings are fully independent of
            ' the source.
            If Not FixedColumnSpacings Is Nothing Then Result.FixedColumnSpacings = FixedColumnSpacings.Clone()
            Result.Subheading1ColumnSpacingMultFactor = Subheading1ColumnSpacingMultFactor
            Result.Subheading2ColumnSpacingMultFactor = Subheading2ColumnSpacingMultFactor
            Result.Subheading3ColumnSpacingMultFactor = Subheading3ColumnSpacingMultFactor
            Result.Subheading4ColumnSpacingMultFactor = Subheading4ColumnSpacingMultFactor
            Result.BottomInfo1ColumnSpacingMultFactor = BottomInfo1ColumnSpacingMultFactor
            Result.BottomInfo2ColumnSpacingMultFactor = BottomInfo2ColumnSpacingMultFactor
            Result.Footer1ColumnSpacingMultFactor = Footer1ColumnSpacingMultFactor
            Result.Footer2ColumnSpacingMultFactor = Footer2ColumnSpacingMultFactor
            Result.Footer3ColumnSpacingMultFactor = Footer3ColumnSpacingMultFactor
            Result.Footer4ColumnSpacingMultFactor = Footer4ColumnSpacingMultFactor
            Result.DefinitionColumnSpacingMultFactor = DefinitionColumnSpacingMultFactor
            Result.DefaultSubheading1ColumnJustification = DefaultSubheading1ColumnJustification
            Result.DefaultSubheading2ColumnJustification = DefaultSubheading2ColumnJustification
            Result.DefaultSubheading3ColumnJustification = DefaultSubheading3ColumnJustification
            Result.DefaultSubheading4ColumnJustification = DefaultSubheading4ColumnJustification
            Result.DefaultBottomInfo1ColumnJustification = DefaultBottomInfo1ColumnJustification
            Result.DefaultBottomInfo2ColumnJustification = DefaultBottomInfo2ColumnJustification
            Result.DefaultFooter1ColumnJustification = DefaultFooter1ColumnJustification
            Result.DefaultFooter2ColumnJustification = DefaultFooter2ColumnJustification
            Result.DefaultFooter3ColumnJustification = DefaultFooter3ColumnJustification
            Result.DefaultFooter4ColumnJustification = DefaultFooter4ColumnJustification
            If Not Subheading1ColumnJustification Is Nothing Then Result.Subheading1ColumnJustification = Subheading1ColumnJustification.Clone()
            If Not Subheading2ColumnJustification Is Nothing Then Result.Subheading2ColumnJustification = Subheading2ColumnJustification.Clone()
            If Not Subheading3ColumnJustification Is Nothing Then Result.Subheading3ColumnJustification = Subheading3ColumnJustification.Clone()
            If Not Subheading4ColumnJustification Is Nothing Then Result.Subheading4ColumnJustification = Subheading4ColumnJustification.Clone()
            If Not BottomInfo1ColumnJustification Is Nothing Then Result.BottomInfo1ColumnJustification = BottomInfo1ColumnJustification.Clone()
            If Not BottomInfo2ColumnJustification Is Nothing Then Result.BottomInfo2ColumnJustification = BottomInfo2ColumnJustification.Clone()
            If Not Footer1ColumnJustification Is Nothing Then Result.Footer1ColumnJustification = Footer1ColumnJustification.Clone()
            If Not Footer2ColumnJustification Is Nothing Then Result.Footer2ColumnJustification = Footer2ColumnJustification.Clone()
            If Not Footer3ColumnJustification Is Nothing Then Result.Footer3ColumnJustification = Footer3ColumnJustification.Clone()
            If Not Footer4ColumnJustification Is Nothing Then Result.Footer4ColumnJustification = Footer4ColumnJustification.Clone()
            Result.DefaultColumnJustification = DefaultColumnJustification
            If Not ColumnJustification Is Nothing Then Result.ColumnJustification = ColumnJustification.Clone()
            Result.NumRows = NumRows
            Result.NumColumns = NumColumns
            Result.NumColumnTitleRows = NumColumnTitleRows
            ' The clone keeps the same two dimensions and bounds as the source, so indexes like
            ' (NumColumnTitleRows, i) stay valid in the copy. Cell objects are shared, not copied.
            If Not ColumnTitles Is Nothing Then Result.ColumnTitles = ColumnTitles.Clone()
            If Not TableData Is Nothing Then Result.TableData = TableData.Clone()
            Result.Precision = Precision
            Result.ReportTitleType = ReportTitleType
            Result.DefaultAutoDecimalFormat = DefaultAutoDecimalFormat
            If Not AutoDecimalFormat Is Nothing Then Result.AutoDecimalFormat = AutoDecimalFormat.Clone()
            Result.VariableDecimalsWithinColumns = VariableDecimalsWithinColumns
            Result.LinesPerBlock = LinesPerBlock
            Result.DontRearrangeTitles = DontRearrangeTitles
            Result.ConvertNumericStringsToDouble = ConvertNumericStringsToDouble
            Result.KeepReportTogetherOnOnePage = KeepReportTogetherOnOnePage
            Result.LinesOnReportAdjustment = LinesOnReportAdjustment
            Result.DoNotFormatTaggedValues = DoNotFormatTaggedValues
            Result.NumExtraTableHorizontalLineSegments = NumExtraTableHorizontalLineSegments
            Result.DontPrintFirstPageLine = DontPrintFirstPageLine
            Result.DontPrintLastPageLine = DontPrintLastPageLine
            If Not HighlightedColumns Is Nothing Then Result.HighlightedColumns = HighlightedColumns.Clone
            Result.TableSubTitle = TableSubTitle
            Result.FromMatPrint = FromMatPrint
            Result.BlockSize = BlockSize
            Result.TextHold = TextHold
            ' The structure comes back boxed as Object. Callers must convert it back to
            ' AutoReportType, and each conversion gives another value copy.
            Return Result

        End Function
    End Structure

    Public Structure CellFormat
        ''' <summary>
        ''' In a Structure, members declared with Dim are Public, so all three fields can be set
        ''' from outside.
        ''' </summary>
        Dim Color As System.Drawing.Color
        Dim Bold As Boolean
        Dim Value As Long
    End Structure

    ''' <summary>
    ''' Const values are compiled into the code that uses them. Changing one of these strings means
    ''' rebuilding every assembly that refers to it.
    ''' </summary>
    Public Structure ReportTags
        Public Const Title As String = "TITLE"
        Public Const TitleBlank As String = "TITLE_BLANK"
        Public Const Bold As String = "BOLD"
        Public Const Underline As String = "UNDERLINE"
        Public Const Italics As String = "ITALICS"
        Public Const Color As String = "COLOR"
        Public Const NoHighlight As String = "NOHIGHLIGHT"
        Public Const Span As String = "SPAN"
        Public Const SpanNoLine As String = "SPAN_NOLINE"
        Public Const SpanShortLine As String = "SPAN_SHORTLINE"
        Public Const SpanAtLeastOneLine As String = "SPAN_ATLEASTONELINE"
        Public Const SpanNarrow As String = "SPAN_NARROW"
        Public Const SpanWide As String = "SPAN_WIDE"
        Public Const InlineTag As String = "INLINE"
        Public Const Floating As String = "FLOATING"
        Public Const Text As String = "TEXT"
        Public Const LinesInBlock As String = "LINESINBLOCK"
        Public Const Skip As String = "SKIP"
        Public Const Separator As String = "SEPARATOR"
    End Structure
    ''' <summary>
    ''' A fresh AutoReportType has ReportTitleType 0, which is Default2.
    ''' </summary>
    Public Enum BlockKind
        Default2 = 0
        Kind1 = 1
        ResidualStyle = 2
        Kind3 = 3
        Kind4 = 4
        Kind5 = 5
        Kind6 = 6
        Kind7 = 7
        Kind8 = 8
        Kind9 = 9
        Kind10 = 10
        Kind11 = 11
        Kind12 = 12
        Middle = 13
        Last = 14
        First = 15
        KeepWithNext = 16
        Final = 17
        Summary = 18
        Secondary = 19
        MiddlePart = 20
        LastPart = 21
        KeepWithPrevious = 22
        FirstPart = 23
        Continued = 24
        Wide = 25
        Table = 26
        SummaryTable = 27
        Standard = 28
        Primary = 29
        Parameters = 30
        Normal = 31
        MiddleBlock = 32
        MatrixTable = 33
        Listing = 34
        LastBlock = 35
        KeepStart = 36
        KeepEnd = 37
        Heading = 38
        FirstBlock = 39
        Figure = 40
        EndOfSection = 41
        EndOfGroup = 42
        EndBlock = 43
        DetailTable = 44
        Detail = 45
        CovarianceTable = 46
        ContinuedSection = 47
        Closing = 48
        BeginBlock = 49
        Begin = 50
        Alternate = 51
    End Enum
    ''' <summary>
    ''' The three negative members are special settings, and 0 to 10 are explicit formats. A
    ''' structure field of this type starts at 0, which is Format0, not Automatic.
    ''' </summary>
    Public Enum AutoDecimalFormatSpec
        Blank = -3
        Automatic = -2
        None2 = -1
        Format0 = 0
        Format1 = 1
        Format2 = 2
        Bold2 = 3
        Format4 = 4
        Format5 = 5
        Format6 = 6
        Format7 = 7
        Format8 = 8
        Format9 = 9
        Format10 = 10
    End Enum
    Public Enum ContentKind
        Line2 = 0
        Plain = 1
        Formatted = 2
        Inline = 3
        Paragraph = 4
    End Enum
    ''' <summary>
    ''' Portrait is 0 here but 1 in PrintSettings, so converting between the two enums by number
    ''' gives the wrong orientation.
    ''' </summary>
    Public Enum Orientation2
        Portrait = 0
        Landscape = 1
    End Enum
    Public Enum ReportSettings
        Mode0 = 0
        Mode1 = 1
        Mode2 = 2
        ' The page sizes the report writers read, on the three template settings in the order
        ' the code first names them.
        A4 = Mode0
        Letter = Mode1
        Legal = Mode2
        PaperA4 = A4
        PaperLetter = Letter
        PaperLegal = Legal
        ' The plot layouts read from the same setting: the landscape symbols are shared by the two
        ' narrower pages and differ for the widest.
        Compact = A4
        Standard = Letter
        Presentation = Legal
    End Enum
    ''' <summary>
    ''' Unspecified (0) is the value a new field of this type holds until one is set.
    ''' </summary>
    Public Enum PrintSettings
        Unspecified = 0
        Portrait = 1
        Landscape = 2
        ' Orientation taken from each procedure's own page setting; the first option, so 0.
        PerSection = Unspecified
    End Enum
    Public Enum LineFit
        ''' <summary>
        ''' The brackets are needed because Default and End are Visual Basic keywords.
        ''' </summary>
        [Default] = 0
        Start2 = 1
        [End] = 2
        StartIndent = 3
        EndIndent = 4
    End Enum
End Module
End Namespace
