' Sets up the AutoReport part of a Reporting2.HeType record (titles, subtitles, numbered
' subheading lists and per-column justification arrays) and includes a sample routine that builds
' demo tables and passes them through CreateReport and WriteTable3. Every setter takes the results
' record ByRef and writes into results.AutoReport, so settings from successive calls accumulate on
' one record. Justification arrays are indexed by column number and grown with ReDim Preserve, so
' earlier entries survive later calls; ApplyRulerJustifications and the whole-array overload
' instead replace the array. Subheadings are stored from index 1 with a running count per level
' and are normalized as they are added.
Namespace Reporting
Partial Module AutoReportModule
    ''' <summary>
    ''' Builds a demonstration report: it resets the results record and page title, fills a label
    ''' table and a random data table, then emits seven tables showing plain output, alternate
    ''' formatting, per-column justification, row labels, column headers and edited label cells.
    ''' </summary>
    Public Sub BuildSampleReport()
        ApplyPageLayout(GlobalSettings.LastOutputForm)
        Dim Results As Reporting2.HeType
        ResetDocumentState(Results)

        GlobalSettings.CurrentSheetFormat.ActiveFlag = -1
        GlobalSettings.CurrentSheetFormat.Position = 0
        GlobalSettings.CurrentSheetFormat.Anchored = 0

        ResetPageTitle(Results.Ptt)
        Results.Ptt.Title = StringTable.ReadString(530359)

        Dim setIdx As Integer
        Dim colIdx As Integer
        Dim rowIdx As Integer
        Dim cellIdx As Integer
        Dim i As Integer
        Dim col As Integer

        Dim NumCols As Integer
        Dim NumColSets As Integer
        Dim NumRows As Integer
        Dim k As Integer
        Dim Table(,) As Object
        Dim Covariates(0 To 0, 0 To 0) As Object 'Declare a dynamic array for the covariates.
        Dim BTable(,) As Object
        Dim BDotTable(,) As Object
        Dim ColJust() As MatrixPrintHelpers.Defaults 'Declare a dynamic array for column justifications.

        Dim TMean As Single

        Dim ColLabels() As String
        Dim ColHeaders() As String

        ' Upper bounds rather than sizes: Table has rows 0 to 8 and columns 0 to 6, and BTable has
        ' label sets 0 to 4.
        ReDim Table(0 To 8, 0 To 6)

        ReDim BTable(0 To 4, 0 To 6)
        ReDim BDotTable(0 To 0, 0 To 0)

        ' With the bounds above, NumRows is 8, NumCols is 6 and NumColSets is 4. Every fill loop
        ' starts at 1, so row 0 and column 0 of each table are never assigned.
        NumRows = UBound(Table, 1)
        NumCols = UBound(Table, 2)
        NumColSets = UBound(BTable, 1)

        ' Sized to the data columns, so ColJust(0) to ColJust(6) line up with Table's column
        ' indexes.
        ReDim ColJust(0 To NumCols)
        ReDim ColLabels(0 To 0)
        ReDim ColHeaders(0 To 0)

        ' Any run-time error below jumps straight to EndSub, so the remaining tables are skipped
        ' but RestoreOutputView still runs.
        On Error GoTo EndSub

        'Assign data.
        TMean = -10
        TextBuilder.SetSeed(TMean)

        For setIdx = 1 To NumColSets
            For colIdx = 1 To NumCols
                ' Each label cell is a string-table prefix, the set number, a second string-table
                ' piece and the column number. For example, set 2 and column 5 give the prefix,
                ' then "2", then the piece, then "5".
                BTable(setIdx, colIdx) = StringTable.ReadString(530408) & setIdx & StringTable.ReadString(193492) & colIdx
                ' Column 3 labels get one more string-table prefix in front of the label just
                ' built.
                If colIdx = 3 Then BTable(setIdx, colIdx) = StringTable.ReadString(530421) & BTable(setIdx, colIdx)
            Next
        Next

        'Fill in the columns of Table.
        For rowIdx = 1 To NumRows
            For cellIdx = 1 To NumCols
                If cellIdx = 1 Then
                    Table(rowIdx, cellIdx) = StringTable.ReadString(149689) & rowIdx
                ElseIf cellIdx = 2 Then
                    ' Column 2 holds a uniform draw scaled by 100 and turned into text with the
                    ' format string held in GlobalSettings.RowHeaders(2). Columns 3 to 6 keep the
                    ' raw numbers.
                    Table(rowIdx, cellIdx) = Format(TextBuilder.NextUniform() * 100.0, GlobalSettings.RowHeaders(2))
                Else
                    Table(rowIdx, cellIdx) = TextBuilder.NextUniform() 'Fill with random x-values.
                End If
            Next
        Next

        ' The first three reports use the same BTable and Table and differ only in alignment,
        ' decimal format spec, the fourth string argument, block kind, precision and the trailing
        ' number.
        CreateReport(StringTable.ReadString(530432), BTable, Table, Results, MatrixPrintHelpers.Defaults.Center, AutoDecimalFormatSpec.None2, "", "", BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1)

        CreateReport(StringTable.ReadString(530553), BTable, Table, Results, MatrixPrintHelpers.Defaults.Center, AutoDecimalFormatSpec.Bold2, "", StringTable.ReadString(530693), BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 0.5F)

        CreateReport(StringTable.ReadString(530748), BTable, Table, Results, MatrixPrintHelpers.Defaults.Left, AutoDecimalFormatSpec.None2, "", "", BlockKind.ResidualStyle, ZENDEZO.Enums._Precision.[Single], 1)

        'Column Justification.
        Covariates = Table.Clone
        For i = 1 To NumRows
            Covariates(i, 1) = StringTable.ReadString(530886) & Covariates(i, 1)
        Next
        For col = 2 To NumCols
            ' Columns 2, 4 and 6 are centered and columns 3 and 5 left-aligned. ColJust(0) and
            ' ColJust(1) are never assigned and keep the enum's zero value.
            If col Mod 2 = 0 Then
                ColJust(col) = MatrixPrintHelpers.Defaults.Center
            Else
                ColJust(col) = MatrixPrintHelpers.Defaults.Left
            End If
        Next

        WriteTable3(StringTable.ReadString(530899), BTable, Covariates, ColJust, Nothing, Results, MatrixPrintHelpers.Defaults.Center, AutoDecimalFormatSpec.None2, "", "", BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 3)


        'Table data
        Covariates = Table.Clone
        ' Blanks row 4 in columns 1 to 6; column 0 was never filled.
        For k = 1 To NumCols
            Covariates(4, k) = ""
        Next

        'Covariate Data

        Covariates(5, 1) = StringTable.ReadString(531079)
        Covariates(2, 2) = StringTable.ReadString(531239) & Covariates(2, 2)
        Covariates(6, 6) = StringTable.ReadString(531286) & Covariates(6, 6)

        'Row Labels
        ColLabels = New String() {"", StringTable.ReadString(531325), StringTable.ReadString(531653), StringTable.ReadString(531686)}

        CreateReport(StringTable.ReadString(531721), BTable, Covariates, ColLabels, 3, Results, MatrixPrintHelpers.Defaults.Center, AutoDecimalFormatSpec.None2, "", "", BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1, 0.25F)


        'Table data
        Covariates = Table.Clone

        'Column Headers (top)
        ColHeaders = New String() {"", StringTable.ReadString(531881), StringTable.ReadString(532197), StringTable.ReadString(532226)}

        WriteTable3(StringTable.ReadString(532285), BTable, Covariates, Nothing, Nothing, ColLabels, 3, ColHeaders, 0, Results, MatrixPrintHelpers.Defaults.Center, AutoDecimalFormatSpec.None2, "", "", BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1, 0.25F, 0.5F, "")


        'Table data
        BDotTable = BTable.Clone
        BDotTable(1, 1) = ""
        BDotTable(2, 1) = ""
        BDotTable(1, 2) = StringTable.ReadString(532417)
        BDotTable(2, 2) = StringTable.ReadString(532470)
        BDotTable(2, 5) = StringTable.ReadString(532511)

        CreateReport(StringTable.ReadString(532552), BDotTable, Table, Results, MatrixPrintHelpers.Defaults.Center, AutoDecimalFormatSpec.None2, "", "", BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1)

' Reached both by normal fall-through and by the error jump, so the output view is always restored
' on exit.
EndSub:
        RestoreOutputView(True)
    End Sub

    Public Function WrapText(text As String) As String
        ' Returns text between two fixed string-table pieces, one before and one after.
        Return StringTable.ReadString(244246) & text & StringTable.ReadString(244249)
    End Function

    ''' <summary>
    ''' Replaces the whole justification array with a copy of justs, so later edits to the caller's
    ''' array do not reach results.
    ''' </summary>
    Public Sub SetColumnJustifications(justs() As MatrixPrintHelpers.Defaults, ByRef results As Reporting2.HeType)
        results.AutoReport.ColumnJustification = justs.Clone
    End Sub

    Public Sub SetColumnJustifications(loc() As Integer, just() As MatrixPrintHelpers.Defaults, ByRef results As Reporting2.HeType)
        ' Sets the column justification for the columns specified in the vector LOC(). The column positions of the other
        ' columns are left unaffected. This allows this procedure to alter the column justification settings set by the
        ' previous procedure calls. The vector JUST() specifies the values of those columns, one element for each
        ' entry of LOC().

        Dim h As Integer
        Dim NumCols As Integer
        Dim j As Integer
        Dim k As Integer
        Dim c As Integer

        'Compute the number of columns.
        NumCols = results.AutoReport.NumColumns
        For j = 0 To UBound(loc)
            NumCols = SpecialFunctions.MeasureWidth(loc(j), NumCols)
        Next j

        'Dimension the ColumnJustification array if necessary.
        If (results.AutoReport.ColumnJustification Is Nothing) Then
            k = 0
        Else
            k = UBound(results.AutoReport.ColumnJustification)
        End If
        ' Preserve keeps the justifications set by earlier calls; if NumCols is below the old
        ' bound, entries past NumCols are dropped.
        ReDim Preserve results.AutoReport.ColumnJustification(NumCols)
        'Fill in the defaults in any expanded part of the array.
        For c = k + 1 To NumCols
            results.AutoReport.ColumnJustification(c) = MatrixPrintHelpers.Defaults.[Default]
        Next

        ' just must have at least as many elements as loc. Entries are applied in order, so when a
        ' location repeats, the later value wins.
        For h = 0 To UBound(loc)
            results.AutoReport.ColumnJustification(loc(h)) = just(h)
        Next h
    End Sub

    Public Sub SetColumnJustifications(loc() As Integer, just As MatrixPrintHelpers.Defaults, ByRef results As Reporting2.HeType)
        ' Sets the column justification for the columns specified in the vector LOC(). The column positions of the other
        ' columns are left unaffected. This allows this procedure to alter the column justification settings set by the
        ' previous procedure calls. The single value Just specifies the values of those columns.
        Dim justs() As MatrixPrintHelpers.Defaults
        Dim h As Integer
        'Set the array justs to the value Just.
        ReDim justs(0 To UBound(loc))
        For h = 0 To UBound(loc)
            justs(h) = just
        Next h
        SetColumnJustifications(loc, justs, results)
    End Sub

    Public Sub SetColumnJustificationAt(loc As Integer, just As MatrixPrintHelpers.Defaults, ByRef results As Reporting2.HeType)
        ' Sets the column justification for the single column specified by LOC. The column positions of the other
        ' columns are left unaffected. This allows this procedure to alter the column justification settings set by the
        ' previous procedure calls.
        SetColumnJustifications(New Integer() {loc}, New MatrixPrintHelpers.Defaults() {just}, results)
    End Sub

    Public Sub SetSubheading1Justification(loc As Integer, just As MatrixPrintHelpers.Defaults, ByRef results As Reporting2.HeType)
        ' Sets the column justification for the single column specified by LOC.
        SetJustificationAt(loc, CInt(just), results.AutoReport.Subheading1ColumnJustification)
    End Sub

    Public Sub SetFooter1Justification(loc As Integer, just As MatrixPrintHelpers.Defaults, ByRef results As Reporting2.HeType)
        ' Sets the column justification for the single column specified by LOC.
        SetJustificationAt(loc, CInt(just), results.AutoReport.Footer1ColumnJustification)
    End Sub

    Public Sub SetFooter2Justification(loc As Integer, just As MatrixPrintHelpers.Defaults, ByRef results As Reporting2.HeType)
        ' Sets the column justification for the single column specified by LOC.
        SetJustificationAt(loc, CInt(just), results.AutoReport.Footer2ColumnJustification)
    End Sub

    Public Sub SetFooter3Justification(loc As Integer, just As MatrixPrintHelpers.Defaults, ByRef results As Reporting2.HeType)
        ' Sets the column justification for the single column specified by LOC.
        SetJustificationAt(loc, CInt(just), results.AutoReport.Footer3ColumnJustification)
    End Sub

    Public Sub SetFooter4Justification(loc As Integer, just As MatrixPrintHelpers.Defaults, ByRef results As Reporting2.HeType)
        ' Sets the column justification for the single column specified by LOC.
        SetJustificationAt(loc, CInt(just), results.AutoReport.Footer4ColumnJustification)
    End Sub

    ''' <summary>
    ''' Unlike SetColumnJustifications, this does not fill new slots with Default; any added
    ''' elements other than loc keep the enum's zero value.
    ''' </summary>
    Private Sub SetJustificationAt(loc As Integer, just As Integer, ByRef justs() As MatrixPrintHelpers.Defaults)
        ' Sets the column justification for the single column specified by LOC.
        Dim h As Integer
        If (justs Is Nothing) Then
            h = 0
        Else
            h = UBound(justs)
        End If
        ' The new upper bound comes from MeasureWidth of the location and the current bound (0
        ' when there is no array). Preserve keeps earlier entries.
        ReDim Preserve justs(SpecialFunctions.MeasureWidth(loc, h))
        justs(loc) = CType(just, MatrixPrintHelpers.Defaults)
    End Sub


    Public Sub ApplyRulerJustifications(ByRef ruler As Reporting2.RulerType, ByRef results As Reporting2.HeType)
        ' With no ruler items the existing justifications are left as they are.
        If ruler.NumItems <= 0 Then Exit Sub
        Dim j As Integer
        ' ReDim without Preserve discards all earlier justifications. The array runs to NumItems +
        ' 2 so ruler item j lands at column j + 2.
        ReDim results.AutoReport.ColumnJustification(0 To ruler.NumItems + 2)
        ' Ruler styles are shifted down by one as they are stored. For example, NumItems 3 gives
        ' indexes 0 to 5, Style(0) to Style(3) go to indexes 2 to 5, and indexes 0 and 1 keep the
        ' enum's zero value.
        For j = 0 To ruler.NumItems
            results.AutoReport.ColumnJustification(j + 2) = CType(ruler.Style(j) - 1, MatrixPrintHelpers.Defaults)
        Next j
    End Sub

    ''' <summary>
    ''' Every text is trimmed before storage. Because the tree texts default to empty strings, any
    ''' call that omits them clears the stored tree title and tree add-text.
    ''' </summary>
    Public Sub SetTitles(title As Object, ByRef results As Reporting2.HeType, Optional treeTitle As String = "", Optional treeAddText As String = "")
        results.AutoReport.ReportTitle = Trim(CStr(title))
        results.AutoReport.TreeReportTitle = Trim(treeTitle)
        results.AutoReport.TreeReportTitleAddText = Trim(treeAddText)
    End Sub

    Public Sub SetReportSubTitle(subTitle As Object, ByRef results As Reporting2.HeType)
        results.AutoReport.ReportSubTitle = Trim(CStr(subTitle))
    End Sub

    Public Sub SetTableSubTitle(subTitle As Object, ByRef results As Reporting2.HeType)
        results.AutoReport.TableSubTitle = Trim(CStr(subTitle))
    End Sub

    ''' <summary>
    ''' Only title is passed on, so this call also empties TreeReportTitle and
    ''' TreeReportTitleAddText.
    ''' </summary>
    Public Sub SetReportTitle(title As Object, index As Integer, ByRef results As Reporting2.HeType)
        SetTitles(title, results)
    End Sub

    Public Sub SetTreeReportTitle(title As Object, treeTitle As String, index As Integer, ByRef results As Reporting2.HeType)
        ' The add-text is omitted, so TreeReportTitleAddText becomes empty.
        SetTitles(title, results, treeTitle)
    End Sub

    Public Sub SetReportTitleOnly(title As Object, index As Integer, ByRef results As Reporting2.HeType)
        SetTitles(title, results)
    End Sub

    Public Sub SetTreeReportTitleAddText(title As Object, addText As String, index As Integer, ByRef results As Reporting2.HeType)
        ' The tree-title argument is skipped, so TreeReportTitle becomes empty while the add-text
        ' is stored.
        SetTitles(title, results, , addText)
    End Sub


    Public Sub SetReportTitleDefault(title As Object, index As Integer, ByRef results As Reporting2.HeType)
        SetTitles(title, results)
    End Sub


    Public Sub SetTreeTitleAddTextDefault(title As Object, addText As String, index As Integer, ByRef results As Reporting2.HeType)
        SetTitles(title, results, , addText)
    End Sub


    Public Sub SetReportSubTitleIndexed(subTitle As Object, index As Integer, ByRef results As Reporting2.HeType)
        SetReportSubTitle(subTitle, results)
    End Sub

    Public Sub SetTableSubTitleIndexed(subTitle As Object, index As Integer, ByRef results As Reporting2.HeType)
        SetTableSubTitle(subTitle, results)
    End Sub


    ''' <summary>
    ''' Takes subheading ByRef and replaces it only when every check passes; in all other cases the
    ''' value is left unchanged.
    ''' </summary>
    Public Sub NormalizeSubheading(ByRef subheading As Object)
        ' This routine splits a subheading line in which the parts are separated by a delimiter, and rejoins its
        ' two parts with a different separator.
        Dim parts() As String 'Split array
        Dim count As Integer 'Number of strings in Subheading
        ' A subheading without the delimiter is left as it is, before any splitting happens.
        If InStr(CStr(subheading), StringTable.ReadString(279731)) = 0 Then Exit Sub
        ReDim parts(0)
        count = SeriesModule.SplitByAnyChar(CStr(subheading), StringTable.ReadString(279731), parts)
        ' Only a split into exactly two parts is rejoined; parts are read at indexes 1 and 2.
        ' Three or more parts leave the text unchanged.
        If count <> 2 Then Exit Sub
        If Trim(parts(1)) = "" Then Exit Sub
        ' An empty first part, or one ending in this string-table character, also leaves the
        ' subheading unchanged.
        If Right(parts(1), 1) = StringTable.ReadString(244243) Then
            Exit Sub
        Else
            subheading = parts(1) & StringTable.ReadString(532631) & parts(2)
        End If
    End Sub

    ''' <summary>
    ''' The count is increased before storing, so subheadings live at indexes 1 and upward. The
    ''' capacity call receives the new count and 5 before the store at that index. The wrap indent
    ''' is a single value per level, so the last call's indent applies to all of them.
    ''' </summary>
    Public Sub AddSubheading1(subheading As Object, ByRef results As Reporting2.HeType, Optional wrapIndent As Integer = 3)
        results.AutoReport.NumSubheadings1 = results.AutoReport.NumSubheadings1 + 1
        ColorPalette.EnsureArrayCapacity(results.AutoReport.NumSubheadings1, results.AutoReport.Subheadings1, 5)
        ' Normalizes the local copy of the argument; the caller's variable is not affected, and
        ' the normalized text is what gets stored.
        NormalizeSubheading(subheading)
        results.AutoReport.Subheadings1(results.AutoReport.NumSubheadings1) = subheading
        results.AutoReport.Subheading1WrapIndent = wrapIndent
    End Sub

    Public Sub AddSubheading2(subheading As Object, ByRef results As Reporting2.HeType, Optional wrapIndent As Integer = 3)
        results.AutoReport.NumSubheadings2 = results.AutoReport.NumSubheadings2 + 1
        ColorPalette.EnsureArrayCapacity(results.AutoReport.NumSubheadings2, results.AutoReport.Subheadings2, 5)
        NormalizeSubheading(subheading)
        results.AutoReport.Subheadings2(results.AutoReport.NumSubheadings2) = subheading
        results.AutoReport.Subheading2WrapIndent = wrapIndent
    End Sub

    Public Sub AddSubheading3(subheading As Object, ByRef results As Reporting2.HeType, Optional wrapIndent As Integer = 3)
        results.AutoReport.NumSubheadings3 = results.AutoReport.NumSubheadings3 + 1
        ColorPalette.EnsureArrayCapacity(results.AutoReport.NumSubheadings3, results.AutoReport.Subheadings3, 5)
        NormalizeSubheading(subheading)
        results.AutoReport.Subheadings3(results.AutoReport.NumSubheadings3) = subheading
        results.AutoReport.Subheading3WrapIndent = wrapIndent
    End Sub

    Public Sub AddSubheading4(subheading As Object, ByRef results As Reporting2.HeType, Optional wrapIndent As Integer = 3)
        results.AutoReport.NumSubheadings4 = results.AutoReport.NumSubheadings4 + 1
        ColorPalette.EnsureArrayCapacity(results.AutoReport.NumSubheadings4, results.AutoReport.Subheadings4, 5)
        NormalizeSubheading(subheading)
        results.AutoReport.Subheadings4(results.AutoReport.NumSubheadings4) = subheading
        results.AutoReport.Subheading4WrapIndent = wrapIndent
    End Sub

    Public Sub AddSubheading1Value(subheading As Object, ByRef results As Reporting2.HeType, Optional wrapIndent As Integer = 3)
        AddSubheading1(subheading, results, wrapIndent)
    End Sub

    Public Sub AddSubheading1Pair(first As Object, second As Object, ByRef results As Reporting2.HeType, Optional wrapIndent As Integer = 3)
        ' Joins the two values with the same delimiter NormalizeSubheading splits on. The result
        ' splits into two parts and is rejoined with the other separator, unless the first value
        ' is blank, ends in the excluded character, or contains the delimiter itself.
        AddSubheading1(first & StringTable.ReadString(279731) & second, results, wrapIndent)
    End Sub

    Public Sub AddSubheading1Triple(first As Object, second As Object, third As Object, ByRef results As Reporting2.HeType, Optional wrapIndent As Integer = 3)
        ' Three values joined by the delimiter split into three parts, so NormalizeSubheading
        ' stores this text unchanged.
        AddSubheading1(first & StringTable.ReadString(279731) & second & StringTable.ReadString(279731) & third, results, wrapIndent)
    End Sub

    Public Sub AddSubheading2Value(subheading As Object, ByRef results As Reporting2.HeType, Optional wrapIndent As Integer = 3)
        AddSubheading2(subheading, results, wrapIndent)
    End Sub

End Module
End Namespace
