' Builds filler lines fitted to a target width, writes text in temporary fonts, scales sizes by
' font height, moves spanned column titles into place, and records highlighted columns for an auto
' report. Most routines follow one pattern: save the font of GlobalSettings.CurrentTextLine,
' change it, write through another routine, then restore the size to the text line, HighlightIndex
' and the output form's text control selection. Width fitting relies on MeasureLineWidth, which
' writes into the last line of that control, so each measurement overwrites that line. The title
' routines index their 2-D arrays from 1, and tag checks through ExtractTag and ContainsTag decide
' which cells span columns.
Imports System.Math

Namespace Reporting
Partial Module AutoReportModule

#Region "General Routines: General"
#Region "'    Public Sub FillLineToWidth ()'"

    ''' <summary>
    ''' Writes a line made of one repeated string-table character whose printed width reaches a
    ''' target derived from lineWidth and fit. It first grows the text with GDI measurement as a
    ''' coarse pass, then refines it with MeasureLineWidth in the text control. Any fit value other
    ''' than the four listed leaves rulerSize and the target at 0.
    ''' </summary>
    Public Sub FillLineToWidth(ByVal fit As LineFit, ByVal lineWidth As Double, ByVal He As Reporting2.HeType, Optional ByVal fontSize As Integer = 0)

        Dim rulerSize As Integer
        Dim targetWidth As Double
        Dim targetTwips As Integer
        Dim noColor As Color

        ' A positive TickFontSize turns the routine off entirely, with no font or selection state
        ' touched.
        If GlobalSettings.TickFontSize > 0 Then
            Exit Sub
        End If

        Dim rulerFont As Font
        Dim measureGraphics As Graphics
        Dim fillChar, fillText As String
        Dim fullWidth, indentWidth As Double
        Dim wasBold As Integer
        Dim savedSize As Integer = GlobalSettings.CurrentTextLine.Font.Size

        ' Bold is kept as an Integer through CInt, so True becomes -1, and CBool(-1) at the end
        ' gives True back.
        wasBold = CInt(GlobalSettings.LastOutputForm.textControl1.Selection.Bold)

        If fontSize = 0 Then
            fontSize = savedSize
        End If

        Select Case fit
            Case LineFit.Start2, LineFit.StartIndent
                ' The start variants measure at the saved line size, while the end variants use
                ' half the requested size. For example, fontSize 11 gives CInt(5.5) = 6 by
                ' banker's rounding.
                rulerSize = SpecialFunctions.MeasureWidth(savedSize, 5)
            Case LineFit.[End], LineFit.EndIndent
                rulerSize = SpecialFunctions.MeasureWidth(CInt(fontSize / 2), 5)
        End Select

        ' Scaled by 20 to match the control's FontSize scale, which is also used when the
        ' selection size is restored as savedSize * 20.
        rulerSize = rulerSize * 20

        ' A zero width leaves nothing to indent to, so the indent variants fall back to their
        ' full-width forms.
        If lineWidth = 0 Then
            Select Case fit
                Case LineFit.StartIndent
                    fit = LineFit.Start2
                Case LineFit.EndIndent
                    fit = LineFit.[End]
            End Select
        ElseIf GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test AndAlso GlobalSettings.MaxFontCount = 1 Then
            lineWidth -= 0.09375
        End If

        ' lineWidth is capped at the value of GetDefaultFontSize(), which also serves as the full
        ' line width below.
        If lineWidth > GetDefaultFontSize() Then
            lineWidth = GetDefaultFontSize()
        End If

        fullWidth = ChartHelpers.ToPrintUnitsRounded(GetDefaultFontSize() - 0.25)
        indentWidth = ChartHelpers.ToPrintUnitsRounded(lineWidth - 0.25)

        ' For example, with GetDefaultFontSize() = 6.5 and lineWidth = 4, the full fits get
        ' targetTwips (6.5 - 0.5) * 1440 = 8640, which is above 4 * 1440 = 5760 and so is kept.
        ' The indent fits get 5760.
        Select Case fit
            Case LineFit.Start2, LineFit.[End]
                targetWidth = fullWidth
                targetTwips = CInt((GetDefaultFontSize() - 0.5) * 1440)
                If targetTwips < CInt(lineWidth * 1440) Then
                    targetTwips = CInt(lineWidth * 1440)
                End If
            Case LineFit.StartIndent, LineFit.EndIndent
                targetWidth = indentWidth
                targetTwips = CInt(lineWidth * 1440)
        End Select

        fillChar = StringTable.ReadString(525878)
        ' fillText starts with one character, and the Do loop below always adds at least one more,
        ' so the coarse result is at least two characters long.
        fillText = fillChar

        Dim measured, segment As Integer
        Dim boldState As Integer = 0
        Dim underlineState As Integer = 0

        SetBoldAndUnderline(He, boldState, underlineState)

        ' Bold is turned off and the colour is set from ColumnGap before measuring, so the filler
        ' is measured and written without bold.
        GlobalSettings.LastOutputForm.textControl1.Selection.Bold = False
        GlobalSettings.LastOutputForm.textControl1.Selection.ForeColor = Color.FromArgb(GlobalSettings.ColumnGap)

        measureGraphics = GlobalSettings.LastOutputForm.CreateGraphics()
        rulerFont = New Font(GlobalSettings.CurrentTextLine.Font.FontName, CSng(rulerSize / 20), FontStyle.Regular)

        'Lengthen the line until it covers the target width
        Dim textWidth As Single
        Do
            fillText &= fillChar
            textWidth = measureGraphics.MeasureString(fillText, rulerFont).Width
        Loop Until textWidth >= targetWidth

        ' Each MeasureLineWidth call replaces the control's last line with the candidate text.
        ' After these loops, only the final candidate remains on that line.
        measured = MeasureLineWidth(fillText, rulerSize)

        ' Growing stops at the first length whose width reaches targetTwips. Shrinking stops at
        ' the first length below it, and one character is then added back. Either way the result
        ' is the shortest text that reaches the target, assuming width rises with length. An exact
        ' match changes nothing.
        If measured < targetTwips Then
            Do
                fillText &= fillChar
                measured = MeasureLineWidth(fillText, rulerSize)
            Loop While measured < targetTwips
        ElseIf measured > targetTwips Then
            Do
                fillText = Left(fillText, fillText.Length - 1)
                measured = MeasureLineWidth(fillText, rulerSize)
            Loop While measured >= targetTwips
            fillText &= fillChar
        End If

        Select Case fit
            Case LineFit.StartIndent, LineFit.EndIndent
                ' Indented lines get one extra character for each extra table horizontal line
                ' segment of the report.
                For segment = 1 To He.AutoReport.NumExtraTableHorizontalLineSegments
                    fillText &= fillChar
                Next
        End Select

        ' The finished filler, followed by a further string-table text, is written through
        ' MeasureLineWidth as the line's final content.
        measured = MeasureLineWidth(fillText & StringTable.ReadString(280206), rulerSize)

        ' The line is counted as anchored, and the line position is reset to the start for what
        ' follows.
        GlobalSettings.CurrentSheetFormat.Anchored += 1
        GlobalSettings.CurrentSheetFormat.LinePosition = 0

        'Reestablish the previous font
        GlobalSettings.CurrentTextLine.Font.Size = savedSize
        GlobalSettings.HighlightIndex = savedSize
        GlobalSettings.HighlightColor = Color.FromArgb(GlobalSettings.ColumnGap)
        GlobalSettings.LastOutputForm.textControl1.Selection.FontSize = savedSize * 20
        GlobalSettings.LastOutputForm.textControl1.Selection.Bold = CBool(wasBold)
        ' noColor is never assigned, so it holds the default Color. A report with no colour set
        ' falls back to TitleFontSize read as an ARGB value.
        GlobalSettings.LastOutputForm.textControl1.Selection.ForeColor = If(He.Color = noColor, Color.FromArgb(GlobalSettings.TitleFontSize), He.Color)

    End Sub

    ''' <summary>
    ''' Writes a blank line at a temporary size, for example to control vertical spacing. CInt
    ''' rounds newSize to the nearest even integer at .5, so 10.5 gives 10. The previous size is
    ''' then restored to the line, HighlightIndex and the control selection.
    ''' </summary>
    Public Sub WriteWithFontSize(ByVal newSize As Single, ByVal He As Reporting2.HeType)

        Dim save As Integer

        save = GlobalSettings.CurrentTextLine.Font.Size

        GlobalSettings.CurrentTextLine.Font.Size = CInt(newSize)

        WriteBlankLine(He)

        GlobalSettings.CurrentTextLine.Font.Size = save

        GlobalSettings.HighlightIndex = save

        GlobalSettings.LastOutputForm.textControl1.Selection.FontSize = save * 20

    End Sub

    ''' <summary>
    ''' Changes only the text-line size, rounded by CInt. Unlike WriteWithFontSize, nothing is
    ''' restored here, so the new size stays in effect for later writes.
    ''' </summary>
    Public Sub SetTemporaryFontSize(ByVal newSize As Single, ByRef He As Reporting2.HeType)

        Dim save As Integer

        save = GlobalSettings.CurrentTextLine.Font.Size

        GlobalSettings.CurrentTextLine.Font.Size = CInt(newSize)

    End Sub

    ''' <summary>
    ''' Writes text through SetValues in the given font name and size. It then restores the previous
    ''' name and size, and also resets HighlightIndex and the control's selection size, which
    ''' SetValues may have changed.
    ''' </summary>
    Public Sub WriteTextWithFont(ByVal text As String, ByVal fontName As String, ByVal fontSize As Integer, ByRef He As Reporting2.HeType)

        Dim wSaveSize As Integer
        Dim wSaveFontName As String

        'Fetch the current font information
        wSaveSize = GlobalSettings.CurrentTextLine.Font.Size
        wSaveFontName = GlobalSettings.CurrentTextLine.Font.FontName

        'And switch to the specified font in the stream
        GlobalSettings.CurrentTextLine.Font.FontName = fontName
        GlobalSettings.CurrentTextLine.Font.Size = fontSize

        'Write the text in this font
        SetValues(text, 0, He)

        'Reestablish the previous font
        GlobalSettings.CurrentTextLine.Font.FontName = wSaveFontName
        GlobalSettings.CurrentTextLine.Font.Size = wSaveSize
        GlobalSettings.HighlightIndex = wSaveSize
        GlobalSettings.LastOutputForm.textControl1.Selection.FontSize = wSaveSize * 20

    End Sub

    ''' <summary>
    ''' Only non-plain content gets the temporary font. Plain content goes to WriteTrimmedValue in
    ''' the current font, with no save or restore. text is passed ByRef, so WriteTrimmedValue can
    ''' change the caller's string.
    ''' </summary>
    Public Sub WriteMarkedText(ByVal kind As ContentKind, ByRef text As String, ByVal value As Object, ByVal fontName As String, ByVal fontSize As Integer, ByRef He As Reporting2.HeType)

        Dim wSaveFontName As String
        Dim wSaveSize As Integer

        If kind <> ContentKind.Plain Then

            'Fetch the current font information
            wSaveSize = GlobalSettings.CurrentTextLine.Font.Size
            wSaveFontName = GlobalSettings.CurrentTextLine.Font.FontName

            'And switch to the specified font in the stream
            GlobalSettings.CurrentTextLine.Font.FontName = fontName
            GlobalSettings.CurrentTextLine.Font.Size = fontSize

            WriteTrimmedValue(kind, text, value, 0, He)

            'Reestablish the previous font
            GlobalSettings.CurrentTextLine.Font.FontName = wSaveFontName
            GlobalSettings.CurrentTextLine.Font.Size = wSaveSize
            GlobalSettings.HighlightIndex = wSaveSize
            GlobalSettings.LastOutputForm.textControl1.Selection.FontSize = wSaveSize * 20

        Else

            WriteTrimmedValue(kind, text, value, 0, He)

        End If

    End Sub

    ''' <summary>
    ''' Lines appears to be indexed from 1, so Lines(Count) is the last line. The routine selects
    ''' that whole line, replaces it with pstToCheck at FontSize charPoints, and returns the width
    ''' of that line's TextBounds. The call always overwrites the last line of the document.
    ''' </summary>
    Public Function MeasureLineWidth(ByVal pstToCheck As String, ByVal charPoints As Integer) As Integer

        Dim rectCharSize As System.Drawing.Rectangle

        GlobalSettings.LastOutputForm.textControl1.Selection.Start = GlobalSettings.LastOutputForm.textControl1.Lines(GlobalSettings.LastOutputForm.textControl1.Lines.Count).Start
        GlobalSettings.LastOutputForm.textControl1.Selection.Length = GlobalSettings.LastOutputForm.textControl1.Lines(GlobalSettings.LastOutputForm.textControl1.Lines.Count).Length
        GlobalSettings.LastOutputForm.textControl1.Selection.FontSize = charPoints
        GlobalSettings.LastOutputForm.textControl1.Selection.Text = pstToCheck
        rectCharSize = GlobalSettings.LastOutputForm.textControl1.Lines(GlobalSettings.LastOutputForm.textControl1.Lines.Count).TextBounds

        'Return the size of the string just output
        Return rectCharSize.Width

    End Function

    ''' <summary>
    ''' Scales point by the ratio of the height of a sample string at the TextLineIndex size to its
    ''' height at the current line size, rounding up. For example, point 10 with heights 20 and 15
    ''' gives Ceiling(7.5) = 8.
    ''' </summary>
    Public Function CalculateFontHeightRatio(ByVal point As Integer) As Integer

        Dim myFontSmall As Font, myFontLarge As Font

        Dim g As Graphics = GlobalSettings.LastOutputForm.CreateGraphics()

        myFontLarge = New Font(GlobalSettings.CurrentTextLine.Font.FontName, CSng(GlobalSettings.CurrentTextLine.Font.Size), FontStyle.Regular)
        myFontSmall = New Font(GlobalSettings.CurrentTextLine.Font.FontName, CSng(GlobalSettings.TextLineIndex), FontStyle.Regular)

        Dim width As Double, Newwidth As Double
        width = g.MeasureString(StringTable.ReadString(306732), myFontLarge).Height
        Newwidth = g.MeasureString(StringTable.ReadString(306732), myFontSmall).Height

        Return CInt(Ceiling(point * Newwidth / width))

    End Function

    ''' <summary>
    ''' Computes the same ratio and rounding as CalculateFontHeightRatio, from the same two fonts
    ''' and sample string.
    ''' </summary>
    Public Function CalculateFontHeightRatioScaled(ByVal point As Integer) As Integer

        Dim myFontSmall As Font, myFontLarge As Font

        Dim g As Graphics = GlobalSettings.LastOutputForm.CreateGraphics()

        myFontLarge = New Font(GlobalSettings.CurrentTextLine.Font.FontName, CSng(GlobalSettings.CurrentTextLine.Font.Size), FontStyle.Regular)
        myFontSmall = New Font(GlobalSettings.CurrentTextLine.Font.FontName, CSng(GlobalSettings.TextLineIndex), FontStyle.Regular)

        Dim width As Double, Newwidth As Double
        width = g.MeasureString(StringTable.ReadString(306732), myFontLarge).Height
        Newwidth = g.MeasureString(StringTable.ReadString(306732), myFontSmall).Height

        Return CInt(Ceiling(point * Newwidth / width))

    End Function

    ''' <summary>
    ''' Reads a column span from a tagged cell string. The text is split on string-table separators,
    ''' and the second piece is split again. A single numeric value n gives a span from
    ''' contentsLength to contentsLength + n - 1; for example, column 3 with n = 2 gives 3 to 4. Two
    ''' numeric values give explicit begin and end. If neither applies, iBegin and lEnd keep the
    ''' caller's values.
    ''' </summary>
    Sub ParseColumnSpan(ByVal wstArray As String, ByVal contentsLength As Integer, ByRef iBegin As Integer, ByRef lEnd As Integer, ByVal maxEnd As Integer)

        Dim wstArrayCop(0) As String
        Dim column As Integer
        Dim count As Integer = SeriesModule.SplitByAnyChar(wstArray, StringTable.ReadString(244243), wstArrayCop)
        column = contentsLength
        If count >= 2 Then
            Dim wstParts(0) As String
            Dim partCount As Integer = SeriesModule.SplitByAnyChar(wstArrayCop(2), StringTable.ReadString(37484), wstParts)
            If partCount = 1 Then
                If IsNumeric(wstParts(1)) Then
                    iBegin = column
                    lEnd = iBegin + CInt(wstParts(1)) - 1
                End If
            ElseIf partCount = 2 Then
                If IsNumeric(wstParts(1)) And IsNumeric(wstParts(2)) Then
                    iBegin = CInt(wstParts(1))
                    lEnd = CInt(wstParts(2))
                End If
            End If
            ' The end is clamped to maxEnd only after a second piece was found, so out-of-range
            ' spans cannot exceed the array width.
            If lEnd > maxEnd Then lEnd = maxEnd
        End If

    End Sub

    ''' <summary>
    ''' Returns the first spanned title in the row whose span overlaps Start to End. On a match,
    ''' Start and End are overwritten with that title's full span. Otherwise they are unchanged and
    ''' False is returned.
    ''' </summary>
    Function FindOverlappingSpan(ByVal row As Integer, ByRef Start As Integer, ByRef [End] As Integer, ByRef contents(,) As Object, ByVal maxEnd As Integer) As Boolean

        'Checks whether a spanned title in the given row overlaps the columns Start to End;
        '    if so, the span of that title is returned in Start and End

        Dim currentposition, inner As Integer
        Dim wSt As String
        Dim entry As Object
        Dim iFirstOfGroup, lLastOfGroup As Integer
        Dim ReturnFlag As Boolean

        'Check for the presence of data in this range of columns
        For currentposition = 1 To [End]

            ' Scanning runs from column 1 rather than from Start, because a title that begins left
            ' of Start can still span into the range.
            entry = contents(row, currentposition)

            If entry <> "" Then

                ExtractTag(entry, wSt, False, False)

                If ContainsTag(wSt, StringTable.ReadString(532859)) = True Then

                    'Obtain the starting and ending column of this cell
                    ParseColumnSpan(wSt, currentposition, iFirstOfGroup, lLastOfGroup, maxEnd)

                    'Check all of the columns that contribute to this column to
                    'see if any of them are in use.
                    For inner = iFirstOfGroup To lLastOfGroup
                        'If so, note this fact in the flag
                        If inner >= Start And inner <= [End] Then
                            ReturnFlag = True
                            Exit For
                        End If
                    Next

                    If ReturnFlag = True Then
                        Exit For
                    End If

                End If

            End If

        Next

        'If any data was found, return its range
        If ReturnFlag = True Then
            Start = iFirstOfGroup
            [End] = lLastOfGroup
        End If

        Return ReturnFlag

    End Function

    ''' <summary>
    ''' For rows 1 to numRows, moves each cell in columns Start to End up from the row below and
    ''' empties row numRows. Columns from first to Last are left alone unless both are 0. For
    ''' example, numRows 3, Start 2, End 4, first 3, Last 3 shifts columns 2 and 4 only. A numRows
    ''' of 0 does nothing.
    ''' </summary>
    Sub ClearMergedCells(ByVal numRows As Integer, ByVal Start As Integer, ByVal [End] As Integer, ByVal first As Integer, ByVal Last As Integer, ByRef contents(,) As Object)

        Dim currentRow, currentColumn As Integer

        'Perform for each row down to the given row
        For currentRow = 1 To numRows

            For currentColumn = Start To [End]
                ' And binds tighter than Or, so the test means (first = 0 And Last = 0) Or outside
                ' first..Last.
                If first = 0 And Last = 0 Or currentColumn < first Or currentColumn > Last Then
                    If currentRow = numRows Then
                        contents(currentRow, currentColumn) = ""
                    Else
                        contents(currentRow, currentColumn) = contents(currentRow + 1, currentColumn)
                    End If
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Reworks the column titles so that spanned titles sit in the rows above the columns they
    ''' cover, then keeps only the rows holding data. Work is done in an array twice as tall, giving
    ''' spanned titles room to be placed above the original rows.
    ''' </summary>
    Sub CollapseTitleRows(ByRef SCR As AutoReportType)

        If SCR.NumColumnTitleRows = 0 Or SCR.NumColumns = 0 Then

            Exit Sub

        End If

        'Necessary variables
        Dim wST As String
        Dim entry As Object
        Dim titleArray(SCR.NumColumnTitleRows * 2, SCR.NumColumns) As Object
        Dim columnUpdateFlag As Boolean
        Dim iFirst, wStart, iTemp, topRow, lLastorfirst, [wEnd], lTemp As Integer
        ' Titles start in rows NumColumnTitleRows + 1 to totalRows, leaving the upper half empty
        ' for titles moved upward.
        Dim totalRows As Integer = SCR.NumColumnTitleRows * 2
        Dim MoveFlag As Boolean
        Dim shiftRow, outer, inner, current, column, upperRow, upperColumn, spanColumn, moveColumn, trimRow, trimColumn, copyRow, copyColumn As Integer

        For outer = 1 To SCR.NumColumnTitleRows

            For inner = 1 To SCR.NumColumns

                'Put the titles in the lower half of the work array
                titleArray(SCR.NumColumnTitleRows + outer, inner) = SCR.ColumnTitles(outer, inner)

            Next

        Next

        ' Rows are processed from the bottom up, so cells written into the row above are reached
        ' later in the same pass.
        For current = totalRows To 1 Step -1

            For column = 1 To SCR.NumColumns

                entry = titleArray(current, column)

                If CStr(entry) <> "" Then

                    ExtractTag(entry, wST, False, False)

                    If ContainsTag(wST, StringTable.ReadString(532859)) = True Then

                        If ContainsTag(wST, StringTable.ReadString(532868)) = False Then

                            If ContainsTag(wST, StringTable.ReadString(533362)) = False Then

                                ParseColumnSpan(wST, column, iFirst, lLastorfirst, SCR.NumColumns)

                                wStart = iFirst
                                [wEnd] = lLastorfirst
                                shiftRow = current - 1

                                ' The row above is checked for an overlapping span and then
                                ' emptied across this title's span. Any overlapping title found
                                ' there is followed upward while each row keeps overlapping.
                                MoveFlag = FindOverlappingSpan(shiftRow, wStart, [wEnd], titleArray, SCR.NumColumns)

                                ClearMergedCells(shiftRow, iFirst, lLastorfirst, 0, 0, titleArray)

                                While MoveFlag = True

                                    iTemp = wStart
                                    lTemp = [wEnd]

                                    MoveFlag = FindOverlappingSpan(shiftRow - 1, wStart, [wEnd], titleArray, SCR.NumColumns)

                                    ' Higher rows are emptied only outside the span already
                                    ' cleared, by passing iFirst and lLastorfirst as the protected
                                    ' range.
                                    ClearMergedCells(shiftRow, iTemp, lTemp, iFirst, lLastorfirst, titleArray)

                                    iFirst = iTemp
                                    lLastorfirst = lTemp

                                    shiftRow = shiftRow - 1

                                End While

                                titleArray(current, column) = StringTable.ReadString(244246) & wST & StringTable.ReadString(533375)
                                ' The row above gets a copy of the title with its span tag swapped
                                ' for the 532868 tag, followed by the original entry after a
                                ' separator.
                                titleArray(current - 1, column) = StringTable.ReadString(244246) & ListSamples.ReplaceIgnoreCase(wST, StringTable.ReadString(532859), StringTable.ReadString(532868)) & StringTable.ReadString(244249) & entry

                                wStart = iFirst
                                [wEnd] = lLastorfirst

                                ' Spanned titles in the rows just processed drop one row only when
                                ' every cell below across their whole span is empty, which closes
                                ' gaps left by the clearing.
                                For upperRow = current - 1 To shiftRow Step -1

                                    For upperColumn = wStart To [wEnd]

                                        entry = titleArray(upperRow, upperColumn)

                                        If CStr(entry) <> "" Then

                                            ExtractTag(entry, wST, False, False)

                                            If ContainsTag(wST, StringTable.ReadString(532859)) = True Then

                                                columnUpdateFlag = True

                                                ParseColumnSpan(wST, upperColumn, iFirst, lLastorfirst, SCR.NumColumns)

                                                'The title moves down one row only if the cells below it are free
                                                For spanColumn = iFirst To lLastorfirst
                                                    If titleArray(upperRow + 1, spanColumn) <> "" Then
                                                        columnUpdateFlag = False
                                                        Exit For
                                                    End If
                                                Next

                                                If columnUpdateFlag = True Then
                                                    For moveColumn = iFirst To lLastorfirst
                                                        titleArray(upperRow + 1, moveColumn) = titleArray(upperRow, moveColumn)
                                                        titleArray(upperRow, moveColumn) = ""
                                                    Next
                                                End If

                                            End If

                                        End If

                                    Next

                                Next

                            End If

                        End If

                    End If

                End If

            Next

        Next

        'Now it's time to trim off the fat

        For trimRow = 1 To totalRows

            For trimColumn = 1 To SCR.NumColumns

                If CStr(titleArray(trimRow, trimColumn)) <> "" Then
                    topRow = trimRow
                    Exit For
                End If

            Next

            ' topRow stays 0 until a non-empty cell is found, and the outer loop stops at the
            ' first such row.
            If topRow > 0 Then
                Exit For
            End If

        Next

        'topRow is the top row holding data

        SCR.NumColumnTitleRows = totalRows - topRow + 1
        ' ReDim without Preserve discards the old titles, and the loop below refills them from the
        ' work array, starting at topRow.
        ReDim SCR.ColumnTitles(SCR.NumColumnTitleRows, SCR.NumColumns)

        For copyRow = 1 To SCR.NumColumnTitleRows
            For copyColumn = 1 To SCR.NumColumns
                SCR.ColumnTitles(copyRow, copyColumn) = titleArray(topRow + copyRow - 1, copyColumn)
            Next
        Next

    End Sub

#End Region

#Region "'    Public Sub AppendHighlightedColumns ()'"
    '
    '********************************************************************************
    '*    Purpose: Registers one or a set of highlighted columns                    *
    '*-------------------------------------------------------------------------------
    '*    Outputs: HighlightedColumns                                               *
    '********************************************************************************
    '
    Public Sub AppendHighlightedColumns(ByVal hColumns() As Integer, ByRef He As Reporting2.HeType)

        'If the columns aren't being signalled for output, don't waste time
        If GlobalSettings.LabelFontSize = 0 Then Exit Sub

        Dim upperLimitForHiliteSave As Integer
        Dim upperLimitForHiliteColumns As Integer
        Dim i As Integer

        'Two possibilities here: (1) HighlightedColumns() has already been filled; in that case
        '    keep the original contents, enlarge the array and then add the subsequent items; or
        '    (2) This is the initial call;  in this case, simply use the given array as it is
        If He.AutoReport.HighlightedColumns IsNot Nothing Then

            'Fetch the current upperbound
            upperLimitForHiliteSave = He.AutoReport.HighlightedColumns.GetUpperBound(0)

            'Get the number of new entries
            upperLimitForHiliteColumns = hColumns.GetUpperBound(0) + 1

            'Resize the array for the required number...
            ReDim Preserve He.AutoReport.HighlightedColumns(upperLimitForHiliteSave + upperLimitForHiliteColumns)

            'And add the new entries to the array.
            For i = 1 To upperLimitForHiliteColumns
                ' For example, an existing upper bound of 2 and two new columns grows the array to
                ' upper bound 4. The new values go to indexes 3 and 4 from hColumns(0) and
                ' hColumns(1).
                He.AutoReport.HighlightedColumns(upperLimitForHiliteSave + i) = hColumns(i - 1)
            Next

        Else

            ' The first call stores the caller's array reference itself, so later changes to that
            ' array show through HighlightedColumns.
            He.AutoReport.HighlightedColumns = hColumns

        End If

    End Sub

    ''' <summary>
    ''' Wraps one column in a one-element array so that it takes the same append path. The
    ''' LabelFontSize check is repeated here, so no array is built when highlighting is off.
    ''' </summary>
    Public Sub AddHighlightedColumn(ByVal hColumn As Integer, ByRef He As Reporting2.HeType)

        'If the columns aren't being signalled for output, don't waste time
        If GlobalSettings.LabelFontSize = 0 Then Exit Sub

        Dim columnArray(0) As Integer
        columnArray(0) = hColumn

        AppendHighlightedColumns(columnArray, He)

    End Sub

#End Region

#End Region

End Module
End Namespace
