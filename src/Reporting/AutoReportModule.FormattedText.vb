Imports TXTextControl
Imports ZENDEZO.Enums
Namespace Reporting
Partial Module AutoReportModule
    ''' <summary>
    ''' Builds a table of NumRows + 3 rows by NumColumns + 3 columns. Row 1 holds the merged column
    ''' heading, and rows 2 to NumRows + 3 take cellValues(1 to NumRows + 2, 0 to NumColumns + 1).
    ''' The last column is only padding and is given zero width.
    ''' </summary>
    Public Sub BuildMatrixTable(ByVal tableId As Integer, ByRef matrix As MatrixPrintHelpers.MatPrintType, ByRef cellValues As Object(,), ByRef style As Reporting2.HeType)
        Dim matTable As TXTextControl.Table
        Dim row, col As Integer
        With GlobalSettings.LastOutputForm.textControl1
            ' tableId is used again below to fetch the table, so it must not match another table
            ' already in the document.
            .Tables.Add(matrix.NumRows + 3, matrix.NumColumns + 3, tableId)
            .Tables.GridLines = False
        End With
        matTable = GlobalSettings.LastOutputForm.textControl1.Tables.GetItem(tableId)
        With matTable
            .Select()
            ' Selecting the whole table and clearing bold keeps bold from earlier text out of the
            ' data cells.
            GlobalSettings.LastOutputForm.textControl1.Selection.Bold = False
            GlobalSettings.LastOutputForm.textControl1.Selection.Length = 0 'length of selection is zero as Selection start point is defined at end of text according to Selection feature
            .Cells.GetItem(1, 2).Text = matrix.ColumnHeading
            ' Data rows are offset by one because table row 1 is kept for the heading. For
            ' example, with 4 data rows, cellValues rows 1 to 6 go to table rows 2 to 7.
            For row = 1 To matrix.NumRows + 2
                .Rows.GetItem(row + 1).CellFormat.VerticalAlignment = VerticalAlignment.Top
                .Rows.GetItem(row + 1).MinimumHeight = 400
                .Rows.GetItem(row + 1).CellFormat.BottomBorderWidth = 1
                .Rows.GetItem(row + 1).CellFormat.BottomBorderColor = Color.Black
                .Rows.GetItem(row + 1).CellFormat.TopBorderWidth = 1
                .Rows.GetItem(row + 1).CellFormat.TopBorderColor = Color.Black
                .Rows.GetItem(row + 1).Select()
                GlobalSettings.LastOutputForm.textControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                For col = 1 To matrix.NumColumns + 2
                    ' Column index col - 1 means cellValues is read from column 0, so its second
                    ' dimension must run from 0 to NumColumns + 1.
                    .Cells.GetItem(row + 1, col).Text = cellValues(row, col - 1)
                Next
            Next
        End With
        ApplyColumnWidths(matTable, 0)
        'delete excessive cloumn
        matTable.Columns.GetItem(matrix.NumColumns + 3).Width = 0
        'add header
        With GlobalSettings.LastOutputForm.textControl1
            matTable.Rows.GetItem(1).IsHeader = True
            matTable.Rows.GetItem(1).MinimumHeight = 400
            matTable.Rows.GetItem(1).CellFormat.BackColor = Color.WhiteSmoke
            matTable.Rows.GetItem(1).CellFormat.VerticalAlignment = VerticalAlignment.Top
            ' Cell Start is one-based while Selection.Start is zero-based, hence the -1.
            .Selection.Start = matTable.Cells.GetItem(1, 2).Start - 1
            ' The extra NumColumns + 1 characters carry the selection past the heading text into
            ' the empty cells to its right, so MergeCells joins them into one centred heading.
            .Selection.Length = matTable.Cells.GetItem(1, 2).Length + matrix.NumColumns + 1
            .Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
            .Selection.Bold = True
            matTable.MergeCells()
            ' Row 2 and column 1 share the yellow bold style as the row and column labels. Cell
            ' (2, 1), where they cross, is then set back to the heading colour.
            matTable.Rows.GetItem(2).IsHeader = True
            matTable.Rows.GetItem(2).MinimumHeight = 400
            matTable.Rows.GetItem(2).CellFormat.BackColor = Color.LightYellow
            matTable.Rows.GetItem(2).CellFormat.VerticalAlignment = VerticalAlignment.Center
            matTable.Rows.GetItem(2).Select()
            .Selection.Bold = True
            matTable.Columns.GetItem(1).CellFormat.BackColor = Color.LightYellow
            matTable.Columns.GetItem(1).Select()
            .Selection.Bold = True
            matTable.Cells.GetItem(2, 1).CellFormat.BackColor = Color.WhiteSmoke
            matTable.Cells.GetItem(2, 1).CellFormat.VerticalAlignment = VerticalAlignment.Top
            .Selection.Start = matTable.Cells.GetItem(2, 1).Start - 1
            .Selection.Length = matTable.Cells.GetItem(2, 1).Length
            .Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
            'set no border
            matTable.Cells.GetItem(1, 1).CellFormat.BackColor = Color.Transparent
            ' Width 1 with a transparent colour hides these borders while still keeping a width on
            ' the cell.
            matTable.Cells.GetItem(1, 1).CellFormat.LeftBorderWidth = 1
            matTable.Cells.GetItem(1, 1).CellFormat.LeftBorderColor = Color.Transparent
            matTable.Cells.GetItem(1, 1).CellFormat.RightBorderWidth = 1
            matTable.Cells.GetItem(1, 1).CellFormat.RightBorderColor = Color.Transparent
            matTable.Cells.GetItem(1, 1).CellFormat.TopBorderWidth = 1
            matTable.Cells.GetItem(1, 1).CellFormat.TopBorderColor = Color.Transparent
            matTable.Cells.GetItem(1, matrix.NumColumns + 2).CellFormat.BackColor = Color.Transparent
            matTable.Cells.GetItem(1, matrix.NumColumns + 2).CellFormat.RightBorderWidth = 1
            matTable.Cells.GetItem(1, matrix.NumColumns + 2).CellFormat.RightBorderColor = Color.Transparent
            matTable.Cells.GetItem(1, matrix.NumColumns + 2).CellFormat.TopBorderWidth = 1
            matTable.Cells.GetItem(1, matrix.NumColumns + 2).CellFormat.TopBorderColor = Color.Transparent
            'add Bankdssschen
            matTable.Rows.GetItem(matrix.NumRows + 3).CellFormat.TopBorderWidth = 40
            ' Width 40 on the last row and first column makes them stand out against the width-1
            ' borders used everywhere else.
            matTable.Rows.GetItem(matrix.NumRows + 3).CellFormat.BottomBorderWidth = 40
            matTable.Columns.GetItem(1).CellFormat.LeftBorderWidth = 40
            matTable.Columns.GetItem(1).CellFormat.RightBorderWidth = 40
            ' Placing the caret in the first cell of the last row makes the split fall after the
            ' table, leaving a paragraph below it for later output.
            .Selection.Start = matTable.Cells.GetItem(matrix.NumRows + 3, 1).Start - 1
            .Selection.Length = 0 'length of selection is zero as Selection start point is defined at end of text according to Selection feature
            matTable.Split(TableAddPosition.After)
            ' The bold and alignment set for the header would otherwise carry into the text
            ' written after the table.
            .Selection.Bold = False
            .Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
            .Selection.Length = 0 'length of selection is zero as Selection start point is defined at end of text according to Selection feature
        End With
    End Sub
    ''' <summary>
    ''' Text that trims to a single tab counts as a blank line. Trim removes only spaces, so
    ''' surrounding spaces are ignored but other tabs are not.
    ''' </summary>
    Public Sub AppendFormattedText(ByVal text As String, ByVal textStyle As Reporting2.TextFormat, Optional ByVal countLine As Boolean = True)
        If Trim(text) <> vbTab Then
            ' Any non-blank text resets the blank-line run.
            GlobalSettings.CurrentSheetFormat.BlankLineCount = 0
        Else
            ' At most two blank lines are written in a row, and a count of -1 suppresses blank
            ' lines until non-blank text resets it. Blank lines written with countLine = False are
            ' not counted toward the limit.
            If GlobalSettings.CurrentSheetFormat.BlankLineCount = 2 Or GlobalSettings.CurrentSheetFormat.BlankLineCount = -1 Then
                Exit Sub
            End If
        End If
        'Inserting text in HE output window
        If GlobalSettings.IsHighlighted Then
            'The following segment reduces the execution time of Reports.
            'In that case writing is going to be executed faster than usual.
            With GlobalSettings.LastOutputForm.textControl1.Selection
                'Turning on or off the bold feature on selection accordingly. (e.Bold gets 1 or 0)
                If textStyle.Font.Bold <> GlobalSettings.SheetCount Then
                    ' SheetCount, SelectedSheetIndex, HighlightColor, HighlightColorName and
                    ' HighlightIndex hold the formatting last applied to the selection. Only
                    ' values that differ are set again. Any other code that changes the
                    ' selection's formatting must update these or clear IsHighlighted, or the next
                    ' run may keep the wrong format.
                    .Bold = (textStyle.Font.Bold)
                    GlobalSettings.SheetCount = textStyle.Font.Bold
                End If
                'Turning on or off the italic feature on selection accordingly. (e.Bold gets 1 or 0)
                If textStyle.Font.Italics <> GlobalSettings.SelectedSheetIndex Then
                    .Italic = (textStyle.Font.Italics)
                    GlobalSettings.SelectedSheetIndex = textStyle.Font.Italics
                End If
                'In case your new text and old text have different colors we have the following statement.
                'It just sets the color of the new text to the color we have in e.FontColor
                If textStyle.Color <> GlobalSettings.HighlightColor Then
                    .ForeColor = textStyle.Color
                    GlobalSettings.HighlightColor = textStyle.Color
                End If
                'In case your new text and old text have different fonts we can set the font of your new text
                'with the following statement. It applies the font name at .FontName to the new text.
                If textStyle.Font.FontName <> GlobalSettings.HighlightColorName Then
                    .FontName = textStyle.Font.FontName
                    GlobalSettings.HighlightColorName = textStyle.Font.FontName
                End If
                'In case your new text and old text have different font sizes we have the following statement.
                'It sets the fontsize of your new text to the one we have at .FontSize
                If textStyle.Font.Size <> GlobalSettings.HighlightIndex Then
                    ' Selection.FontSize is in twips, so points are multiplied by 20 (10 pt gives
                    ' 200). The cache keeps points, so comparisons stay in points.
                    .FontSize = textStyle.Font.Size * 20
                    GlobalSettings.HighlightIndex = textStyle.Font.Size
                End If
                'In the end we insert our new text in HRE output window
                .Text = text
            End With
        Else
            'following line first appends a line to the end of output window
            'and then inserts the new text in HRE output window
            With GlobalSettings.LastOutputForm.textControl1.Selection
                ' The first write sets every attribute without checking, so the caches start out
                ' matching the selection.
                .Bold = textStyle.Font.Bold 'setting bold feature
                GlobalSettings.SheetCount = textStyle.Font.Bold
                .Italic = textStyle.Font.Italics 'setting italic feature
                GlobalSettings.SelectedSheetIndex = textStyle.Font.Italics
                .ForeColor = textStyle.Color 'setting foreground color for text
                GlobalSettings.HighlightColor = textStyle.Color
                .FontName = textStyle.Font.FontName ' setting font name for text
                GlobalSettings.HighlightColorName = textStyle.Font.FontName
                .FontSize = textStyle.Font.Size * 20 'setting size for text
                GlobalSettings.HighlightIndex = textStyle.Font.Size
                .Text = text 'writing text in HRE output window
            End With
            ' From here on, calls take the faster path that compares against the caches.
            GlobalSettings.IsHighlighted = True 'to say text is written
        End If
        GlobalSettings.CurrentSheetFormat.CollapseAll = False
        'setting line and columns
        If countLine Then
            ' Anchored counts written lines only when countLine is True.
            GlobalSettings.CurrentSheetFormat.Anchored = GlobalSettings.CurrentSheetFormat.Anchored + 1
            'setting blank line count
            If Trim(text) = vbTab Then
                GlobalSettings.CurrentSheetFormat.BlankLineCount = GlobalSettings.CurrentSheetFormat.BlankLineCount + 1
                If GlobalSettings.CurrentSheetFormat.BlankLineCount = 0 Then
                    GlobalSettings.CurrentSheetFormat.BlankLineCount = 1
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' This works like AppendFormattedText but also manages underline. It does no blank-line
    ''' tracking.
    ''' </summary>
    Public Sub AppendUnderlinedText(ByVal text As String, ByVal textStyle As Reporting2.TextFormat, Optional ByVal countLine As Boolean = True)
        If GlobalSettings.IsHighlighted Then
            'The following segment reduces the execution time of Reports.
            'In that case writing is going to be executed faster than usual.
            With GlobalSettings.LastOutputForm.textControl1.Selection
                'Turning on or off the bold feature on selection accordingly. (e.Bold gets 1 or 0)
                If textStyle.Font.Bold <> GlobalSettings.SheetCount Then
                    .Bold = (textStyle.Font.Bold)
                    GlobalSettings.SheetCount = textStyle.Font.Bold
                End If
                'Turning on or off the italic feature on selection accordingly. (e.Bold gets 1 or 0)
                If textStyle.Font.Italics <> GlobalSettings.SelectedSheetIndex Then
                    .Italic = (textStyle.Font.Italics)
                    GlobalSettings.SelectedSheetIndex = textStyle.Font.Italics
                End If
                'Turning on or off the underlined feature on selection accordingly. (e.Bold gets 1 or 0)
                If textStyle.Font.Underline <> GlobalSettings.ActiveSheetIndex Then
                    ' -1 (True in Visual Basic) selects the first underline style and any other
                    ' value the second. AppendFormattedText never sets Underline, so the style set
                    ' here stays on for later text until this method changes it.
                    .Underline = If(textStyle.Font.Underline = -1, CType(16912, TXTextControl.FontUnderlineStyle), CType(20992, TXTextControl.FontUnderlineStyle))
                    GlobalSettings.ActiveSheetIndex = textStyle.Font.Underline
                End If
                'In case your new text and old text have different colors we have the following statement.
                'It just sets the color of the new text to the color we have in e.FontColor
                If textStyle.Color <> GlobalSettings.HighlightColor Then
                    .ForeColor = textStyle.Color
                    GlobalSettings.HighlightColor = textStyle.Color
                End If
                'In case your new text and old text have different fonts we can set the font of your new text
                'with the following statement. It applies the font name at .FontName to the new text.
                If textStyle.Font.FontName <> GlobalSettings.HighlightColorName Then
                    .FontName = textStyle.Font.FontName
                    GlobalSettings.HighlightColorName = textStyle.Font.FontName
                End If
                'In case your new text and old text have different font sizes we have the following statement.
                'It sets the fontsize of your new text to the one we have at .FontSize
                If textStyle.Font.Size <> GlobalSettings.HighlightIndex Then
                    .FontSize = textStyle.Font.Size * 20
                    GlobalSettings.HighlightIndex = textStyle.Font.Size
                End If
                'In the end we insert our new text in HRE output window
                .Text = text
            End With
        Else
            'following line first appends a line to the end of output window
            'and then inserts the new text in HRE output window
            With GlobalSettings.LastOutputForm.textControl1.Selection
                .Bold = textStyle.Font.Bold 'setting bold feature
                GlobalSettings.SheetCount = textStyle.Font.Bold
                .Italic = textStyle.Font.Italics 'setting italic feature
                GlobalSettings.SelectedSheetIndex = textStyle.Font.Italics
                .Underline = If(textStyle.Font.Underline = -1, CType(16912, TXTextControl.FontUnderlineStyle), CType(20992, TXTextControl.FontUnderlineStyle)) ' setting underline feature
                GlobalSettings.ActiveSheetIndex = textStyle.Font.Underline
                .ForeColor = textStyle.Color 'setting foreground color for text
                GlobalSettings.HighlightColor = textStyle.Color
                .FontName = textStyle.Font.FontName ' setting font name for text
                GlobalSettings.HighlightColorName = textStyle.Font.FontName
                .FontSize = textStyle.Font.Size * 20 'setting size for text
                GlobalSettings.HighlightIndex = textStyle.Font.Size
                .Text = text 'writing text in HRE output window
            End With
            GlobalSettings.IsHighlighted = True 'to say text is written
        End If
        If countLine Then
            GlobalSettings.CurrentSheetFormat.Anchored = GlobalSettings.CurrentSheetFormat.Anchored + 1
        End If
    End Sub
    Public Sub AddSectionTarget(ByVal sectionId As Long, ByVal title As String, ByVal titleKey As String, ByVal textStyle As Reporting2.TextFormat, ByVal header As Reporting2.HeType)
        'add section title to preceding output if called with FirstSectionTitle = 1
        If header.FirstSectionTitle = 1 And GlobalSettings.TickFontSize = 1 Then
            Dim titleGraphics As Graphics
            titleGraphics = GlobalSettings.LastOutputForm.CreateGraphics()
            Dim titleFont As Font
            titleFont = New Font(GlobalSettings.CurrentTextLine.Font.FontName, textStyle.Font.Size, System.Drawing.FontStyle.Bold)
            Dim lineWidth As Double
            'one line width: saw to leave 0.25 inch margin to avoid overlap with footer text.
            lineWidth = ChartHelpers.ToPrintUnitsRounded(GetDefaultFontSize() - 0.25)
            ' Removing every tab leaves the tab appended after the dots as the only one, so the
            ' title keeps a single tab stop.
            title = Replace(title, vbTab, Space(1), 1) 'replace tabs with single space
            Dim titleWidth As Single
            'determine width of title and add dots to bring width into line
            Do
                title = title & "." 'add one dot (rather than space) to fill line to left margin
                titleWidth = titleGraphics.MeasureString(title, titleFont).Width 'width of updated input text for title line
            Loop Until titleWidth >= lineWidth 'end while title width less than page width
            title = title & vbTab 'add tab for section title location on right margin
            titleFont.Dispose()
            titleGraphics.Dispose()
        End If
        'write text
        AppendFormattedText(title, textStyle)

        ' With a test license and MaxFontCount = 1, the title is still written but gets no
        ' bookmark or outline entry.
        If GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test And GlobalSettings.MaxFontCount = 1 Then
            Exit Sub
        End If

        'add bookmark to next output line for section title entries
        Dim stamp As Date = Date.Now
        Dim titleName As String = titleKey.Trim

        If header.FirstSectionTitle = 1 Then
            With GlobalSettings.LastOutputForm
                'add target associated with title for use for cross-referencing functions
                Dim bookmarktarget As New DocumentTarget("T" & titleName & stamp)
                bookmarktarget.Name = titleName 'equals title from calling statement appropriately prefixed
                Dim textposition As Integer = .textControl1.InputPosition.TextPosition
                ' The target is placed one character back, on the last character just written, and
                ' the caret is then restored so later output continues at the end.
                .textControl1.InputPosition = New InputPosition(textposition - 1) 'align target to 1 character beyond tab
                .textControl1.DocumentTargets.Add(bookmarktarget) 'add target to target list
                .textControl1.InputPosition = New InputPosition(textposition) 'align input position before extra character included in title bookmark char
                'highlight this title in document outline
                Dim lastEntryBM As New Windows.Forms.TreeNode 'create a new node
                lastEntryBM.Text = bookmarktarget.Name 'identifies title in bookmark list
                lastEntryBM.Name = bookmarktarget.TargetName
                ' The tag holds the target's position for navigation from the outline.
                lastEntryBM.Tag = bookmarktarget.Start
                ' The entry goes under the last top-level node, so the tree must already have at
                ' least one node.
                Dim b As Integer = .GetTreeView().Nodes(.GetTreeView().Nodes.Count - 1).Nodes.Add(lastEntryBM)
                If Not .GetTreeView().Nodes(.GetTreeView().Nodes.Count - 1).IsExpanded Then
                    .GetTreeView().Nodes(.GetTreeView().Nodes.Count - 1).Expand()
                End If
                If .PreviousTargets Is Nothing Then
                    ReDim .PreviousTargets(0)
                    .PreviousTargets(0) = bookmarktarget.TargetName
                Else
                    ' Each title grows the array by one through a copy, which keeps target names
                    ' in the order they were written.
                    ReDim Preserve .PreviousTargets(.PreviousTargets.Length)
                    .PreviousTargets(.PreviousTargets.Length - 1) = bookmarktarget.TargetName
                End If
            End With
        End If

    End Sub
    Public Sub AppendFormattedValue(ByRef valueKind As Integer, ByRef value As Object, ByRef precision As Integer, ByRef style As Reporting2.HeType)
        Dim runStyle As Reporting2.TextFormat
        Dim valueText As String
        ' Kinds 0 and 1 both print ", Xbar = " and every other kind prints ", X = ". A negative
        ' kind therefore prints X but passes False below, since only kinds of 2 or more pass True.
        Select Case valueKind
            Case 0
                valueText = FormatValue(value, CType(precision, _Precision), "") & ", Xbar = " & vbTab
            Case 1
                valueText = FormatValue(value, CType(precision, _Precision), "") & ", Xbar = " & vbTab
            Case Else
                valueText = FormatValue(value, CType(precision, _Precision), "") & ", X = " & vbTab
        End Select
        'bold and italicize (in more legible bold italic input/HE for output code)
        runStyle.Font.Bold = style.Bold
        runStyle.Font.Italics = style.Italics
        AppendRun(valueText, runStyle, valueKind >= 2)
    End Sub
End Module
End Namespace
