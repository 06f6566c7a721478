Namespace Reporting
Partial Module Reporting2
    ''' <summary>
    ''' The page state of the report sheet being written (GlobalSettings.CurrentSheetFormat): the
    ''' row the next output anchors at, the rows a block needs, the page and title bookkeeping.
    ''' </summary>
    Partial Structure OptionSet
        Dim ActiveFlag As Integer
        Dim Anchored As Integer             ' Row the next output is placed at
        Dim BlankLineCount As Integer
        Dim CharSpacing As Integer
        Dim CollapseAll As Boolean
        Dim ContinuationMode As Integer
        Dim EndIndex As Integer
        Dim ExtraRows As Integer            ' Rows the next block needs
        Dim InTable As Boolean
        Dim LastFmt As Integer
        Dim LastSectionIndex As Integer
        Dim LinePosition As Integer
        Dim LineSpaceHeight As Double       ' Rows per unit of picture height
        Dim LinesPerInch As Double
        Dim Marked As Integer
        Dim MaxRowCount As Integer          ' Rows on a page
        Dim NowPageCode As Integer
        Dim OutputCount As Integer
        Dim PageCount As Integer
        Dim PageNumber As Integer
        Dim PageStarted As Integer
        Dim Position As Integer
        Dim ReservedRowCount As Integer
        Dim RowOffset As Integer
        Dim SkipPageGap As Integer
        Dim TextColorIndex As Integer
        Dim TitleEndLine As Integer
        Dim TitleMode As Integer
        Dim TitlePrinted As Boolean
        Dim TitleSuppressed As Boolean
        Dim TocCount As Integer
    End Structure
End Module
End Namespace
