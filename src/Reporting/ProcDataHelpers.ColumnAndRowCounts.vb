' Helpers for the grid on the active form: they give columns a cell type and editor, size columns
' to their content, find the last filled row or column, count rows, confirm deletes, and rewrite
' characters outside quoted runs of text. Every member that needs the form calls
' AppHost.Forms.GetActiveForm() again, so it works on whichever form is active at that moment.
' Callers pass 1-based column indices, and the code subtracts 1 to reach the sheet's zero-based
' Columns collection. The two range scans are the exception: they take zero-based starting
' indices. GetColumnWidth relies on FindLastFilledRow to know how far down to measure, and
' AutoFitColumn relies on GetColumnWidth for the width it applies.
Namespace Reporting
Partial Module ProcDataHelpers

    '===============================================================================================================================================
    '===============================================================================================================================================
    Public Sub ApplyColumnCellType(pColIndex As Integer, Optional ByVal pUpdateWidth As Boolean = True)
        ' Reads a format string for the 1-based column, picks a cell type from the column's data
        ' kind, and assigns that cell type to zero-based column pColIndex - 1 together with the
        ' editor the form holds for that kind.
        Dim FmtValue As String
        Dim NumberCell As Values.FormattedCellType
        Dim FilterCell As AppEnums.FilterState
        Dim TransformCell As AppEnums.TransformationStore
        Dim CurrentGrdFrm As ZENDEZO.GrdFrm = AppHost.Forms.GetActiveForm()

        'Get string cell value at position Col
        FmtValue = CStr(GetActiveCellValue(AppEnums.SettingKey.Three, pColIndex))

        'init the cell type and assign the cell type to the column of index pColIndex
        Select Case ToDataType(pColIndex)
            ' Each kind sets CellType and Editor as a pair. If ToDataType returns any other kind,
            ' the column keeps its current cell type and editor.
            Case Values.DataKind.Primary
                NumberCell = New Values.FormattedCellType(FmtValue, pColIndex)
                CurrentGrdFrm.Sheet.Columns(pColIndex - 1).CellType = NumberCell
                CurrentGrdFrm.Sheet.Columns(pColIndex - 1).Editor = CurrentGrdFrm.TextEditor

            Case Values.DataKind.Secondary
                FilterCell = New AppEnums.FilterState(pColIndex)
                CurrentGrdFrm.Sheet.Columns(pColIndex - 1).CellType = FilterCell
                CurrentGrdFrm.Sheet.Columns(pColIndex - 1).Editor = CurrentGrdFrm._groupByState

            Case Values.DataKind.Tertiary
                TransformCell = New AppEnums.TransformationStore(FmtValue, pColIndex)
                CurrentGrdFrm.Sheet.Columns(pColIndex - 1).CellType = TransformCell
                CurrentGrdFrm.Sheet.Columns(pColIndex - 1).Editor = CurrentGrdFrm.FormatInfo

        End Select

        ' The follow-up call runs only when the caller asks for it and the form is not loading
        ' data, so bulk loads skip it for every column.
        If pUpdateWidth Then
            If Not CurrentGrdFrm._dataLoadingFlag Then
                CurrentGrdFrm.AddSelectedRows(pColIndex, 1)
            End If
        End If

        ' This only drops the local reference; the form itself is not touched.
        CurrentGrdFrm = Nothing
    End Sub

    '===============================================================================================================================================
    '===============================================================================================================================================
    Public Sub AutoFitColumn(pColIndex As Integer, Optional ByVal pSkipHeader As Boolean = False)

        ' pUseDefaultWidth is True and pMaxWidth is 0, so the width is never narrower than the
        ' sheet's default column width and has no upper cap.
        AppHost.Forms.GetActiveForm().Sheet.Columns(pColIndex - 1).Width = GetColumnWidth(AppHost.Forms.GetActiveForm().Sheet, pColIndex, pSkipHeader, True, 0)

        ' The main sheet is sized first because the preview sheet, and the statistics view when it
        ' is showing, copy their widths from it.
        AppHost.Forms.GetActiveForm().PreviewSheet.Columns(pColIndex - 1).Width = AppHost.Forms.GetActiveForm().Sheet.Columns(pColIndex - 1).Width

        If AppHost.Forms.GetActiveForm().DescStatShowingFlag Then
            AppHost.Forms.GetActiveForm().GetSheetView().Columns(pColIndex - 1).Width = AppHost.Forms.GetActiveForm().Sheet.Columns(pColIndex - 1).Width
        End If

    End Sub

    '===============================================================================================================================================
    '===============================================================================================================================================
    Public Function GetEffectiveColumnCount() As Integer

        ' The start value is the count of non-empty columns. The loop then walks zero-based column
        ' indices from that count up to GlobalSettings.FirstRowIndex - 1, and each locked column
        ' it meets raises the count to its index + 1.
        Dim ColCount As Integer = AppHost.Forms.GetActiveForm().Sheet.NonEmptyColumnCount

        ' Example: with 4 non-empty columns, FirstRowIndex = 10 and column index 6 locked, the
        ' result is 7. If FirstRowIndex - 1 is below the start count, the loop does not run and
        ' the start count is returned.
        For I As Integer = ColCount To GlobalSettings.FirstRowIndex - 1
            If AppHost.Forms.GetActiveForm().Sheet.Columns(I).Locked Then
                ColCount = I + 1
            End If
        Next I

        Return ColCount

    End Function

    Public Function GetNonEmptyColumnCount() As Integer

        Return AppHost.Forms.GetActiveForm().Sheet.NonEmptyColumnCount

    End Function

    '===============================================================================================================================================
    '===============================================================================================================================================
    Public Function ConfirmDeleteRows(ByRef pColIndex As Integer, ByRef pStartRow As Integer, ByRef pVarName As String) As Integer
        ' The return value has two meanings. It is 0 for a column index of 0 or below, and the
        ' last filled row (0 or 1) when there is at most one filled row. Otherwise the user is
        ' asked to confirm, and the MsgBox result comes back as an integer (Yes = 6, No = 7).
        Dim Result As Integer = 0

        If pColIndex > 0 Then
            Result = FindLastFilledRow(pColIndex, pStartRow)
            ' A prompt is only shown when rows 2 or higher hold data. Example: a last filled row
            ' of 1 returns 1 with no dialog.
            If Result > 1 Then
                Result = MsgBox(StringTable.ReadString(1443949) & pVarName & StringTable.ReadString(1444002), MsgBoxStyle.YesNo, StringTable.ReadString(1444178))
            End If
        End If

        Return Result
    End Function

    '===============================================================================================================================================
    '===============================================================================================================================================
    Public Function FindLastFilledRow(ByRef pColIndex As Integer, ByRef pStartRow As Integer) As Integer
        ' Scans the 1-based column upward from pStartRow to row 1 and returns the first row
        ' holding a value. It returns 0 when the column index is below 1 or no filled cell is
        ' found.
        Dim ValueTypeCode As Integer
        Dim LastRow As Integer = 0

        If pColIndex < 1 Then
            LastRow = 0
        Else
            For RowIndex As Integer = pStartRow To 1 Step -1
                ' A Nothing cell counts as empty. Any other value counts as filled when its type
                ' code is nonzero.
                If GetCellValue(AppHost.Forms.GetActiveForm().Sheet, RowIndex, pColIndex) IsNot Nothing Then
                    ValueTypeCode = System.Type.GetTypeCode(GetCellValue(AppHost.Forms.GetActiveForm().Sheet, RowIndex, pColIndex).GetType())
                Else
                    ValueTypeCode = 0
                End If
                If ValueTypeCode <> 0 Then
                    LastRow = RowIndex
                    Exit For
                End If
            Next RowIndex
        End If

        Return LastRow
    End Function

    Public Function FindLastFilledRow(pSheetView As FarPoint.Win.Spread.SheetView, ByRef pColIndex As Integer) As Integer
        Dim CellVarType As VariantType = VariantType.Empty
        Dim LastRow As Integer = 0
        ' This overload starts at the sheet's NonEmptyRowCount instead of a caller-given row. It
        ' tests emptiness with VarType, which returns VariantType.Empty only for Nothing.
        Dim RowCount As Integer = pSheetView.NonEmptyRowCount

        For RowIndex As Integer = RowCount To 1 Step -1
            If GetCellValue(pSheetView, RowIndex, pColIndex) IsNot Nothing Then
                CellVarType = VarType(GetCellValue(pSheetView, RowIndex, pColIndex))
            Else
                CellVarType = VariantType.Empty
            End If
            If CellVarType <> VariantType.Empty Then
                LastRow = RowIndex
                Exit For
            End If
        Next RowIndex

        Return LastRow
    End Function

    '===============================================================================================================================================
    '===============================================================================================================================================
    Public Function GetLastFilledRowInColumns(pSheetView As FarPoint.Win.Spread.SheetView, pFirstCol As Integer, pColCount As Integer) As Integer
        Dim ValueTypeCode, ColIndex, RowIndex, LastRowIndex, FoundRow As Integer
        ' pFirstCol is zero-based: each GetCellValue call adds 1 to the column and row. Example:
        ' pFirstCol = 0 and pColCount = 3 give LastCol = 2 and scan sheet columns 1 to 3. The
        ' result is the highest 1-based filled row across those columns, or 0.
        Dim LastCol As Integer = pFirstCol - 1 + pColCount

        LastRowIndex = pSheetView.NonEmptyRowCount - 1
        FoundRow = 0
        Dim MaxRow As Integer = 0

        For ColIndex = pFirstCol To LastCol
            ' FoundRow carries over from column to column and serves as the lower bound. After a
            ' value is found at 1-based row 4, the next column checks only indices down to 4,
            ' which is rows 5 and up, because only a deeper row could raise the maximum. If
            ' nothing is found there, FoundRow keeps 4.
            For RowIndex = LastRowIndex To FoundRow Step -1
                If GetCellValue(pSheetView, RowIndex + 1, ColIndex + 1) IsNot Nothing Then
                    ValueTypeCode = System.Type.GetTypeCode(GetCellValue(pSheetView, RowIndex + 1, ColIndex + 1).GetType())
                Else
                    ValueTypeCode = 0
                End If
                If ValueTypeCode <> 0 Then
                    FoundRow = RowIndex + 1
                    Exit For
                End If
            Next RowIndex
            ' FoundRow never falls between columns, so MaxRow always ends equal to the last
            ' FoundRow. It is kept as a separate running maximum for clarity.
            If FoundRow > MaxRow Then
                MaxRow = FoundRow
            End If
        Next ColIndex

        Return MaxRow
    End Function

    Public Function GetLastFilledColumnInRows(pSheetView As FarPoint.Win.Spread.SheetView, pFirstRow As Integer, pRowCount As Integer) As Integer
        Dim ValueTypeCode, MaxCol, RowIndex, ColIndex, FoundCol, LastColIndex As Integer
        ' This is the same search with rows and columns swapped. pFirstRow is zero-based, and
        ' FoundCol carries over so later rows only check columns beyond the widest one found so
        ' far. It returns a 1-based column, or 0.
        Dim LastRow As Integer = pFirstRow - 1 + pRowCount

        LastColIndex = pSheetView.NonEmptyColumnCount - 1
        FoundCol = 0
        MaxCol = 0

        For RowIndex = pFirstRow To LastRow
            For ColIndex = LastColIndex To FoundCol Step -1
                If GetCellValue(pSheetView, RowIndex + 1, ColIndex + 1) IsNot Nothing Then
                    ValueTypeCode = System.Type.GetTypeCode(GetCellValue(pSheetView, RowIndex + 1, ColIndex + 1).GetType())
                Else
                    ValueTypeCode = 0
                End If
                If ValueTypeCode <> 0 Then
                    FoundCol = ColIndex + 1
                    Exit For
                End If
            Next ColIndex
            If FoundCol > MaxCol Then
                MaxCol = FoundCol
            End If
        Next RowIndex

        Return MaxCol
    End Function

    '===============================================================================================================================================
    '===============================================================================================================================================
    Public Function GetNonEmptyRowCount() As Integer
        Return AppHost.Forms.GetActiveForm().Sheet.NonEmptyRowCount
    End Function

    Public Function CountMatchingRows() As Integer
        ' Counts the rows from 1 to the non-empty row count that FilterEvaluator.CanShowRow
        ' accepts, passing True as its second argument. An empty sheet returns 0.
        Dim RowCount As Integer = GetNonEmptyRowCount()
        Dim MatchCount As Integer = 0

        For RowIndex As Integer = 1 To RowCount
            If FilterEvaluator.CanShowRow(RowIndex, True) Then
                MatchCount = MatchCount + 1
            End If
        Next RowIndex

        Return MatchCount
    End Function

    '===============================================================================================================================================
    '===============================================================================================================================================
    ''' <summary>
    ''' Determines the width a column needs to show its header text and its formatted cell values.
    ''' </summary>
    Public Function GetColumnWidth(pSheetView As FarPoint.Win.Spread.SheetView, pColIndex As Integer, Optional pSkipHeader As Boolean = False, Optional pUseDefaultWidth As Boolean = True, Optional pMaxWidth As Integer = 0) As Integer
        Dim CellFont As Font
        Dim FmtString As String
        Dim Gfx As Graphics = Nothing
        Dim LastRow As Integer
        Dim MaxWidth As Single
        Dim CellValue As Object
        Dim TextWidth, CellPadding As Single
        Dim HeaderRow As Integer
        Dim VarInfo As AppEnums.VarInfoType
        Dim RowIndex As Integer
        Dim DataRowIndex As Integer

        Try
            ' Only rows down to the last filled row of this column are measured. Blank rows below
            ' it add nothing to the width.
            LastRow = FindLastFilledRow(pSheetView, pColIndex)
            Gfx = AppHost.Forms.GetActiveForm().CreateGraphics()

            CellFont = pSheetView.Columns(pColIndex - 1).Font
            If CellFont Is Nothing Then
                CellFont = pSheetView.DefaultStyle.Font
            End If

            ' The padding added to each cell width shrinks as the zoom grows. Example: a
            ' ZoomFactor of 1.5 gives a padding of 2.
            CellPadding = 3 / pSheetView.ZoomFactor

            ' With pUseDefaultWidth the result can never be narrower than the default column
            ' width. Without it, the measuring starts from 0.
            If pUseDefaultWidth Then
                MaxWidth = pSheetView.Columns.Default.Width
            End If

            'measure the visible header rows, including the header pictures
            If Not pSkipHeader Then
                For HeaderRow = 1 To pSheetView.ColumnHeader.RowCount
                    If pSheetView.ColumnHeader.Rows(HeaderRow - 1).Visible Then
                        TextWidth = Gfx.MeasureString(pSheetView.ColumnHeader.Cells(HeaderRow - 1, pColIndex - 1).Text, pSheetView.ColumnHeader.Rows(HeaderRow - 1).Font).Width
                        ' Header cells drawn by one of the form's three picture renderers need
                        ' room for the picture: its width plus 5 is added to the measured text.
                        ' Hidden header rows are skipped.
                        If pSheetView.ColumnHeader.Cells(HeaderRow - 1, pColIndex - 1).Renderer Is AppHost.Forms.GetActiveForm().ECHR_Filter Then
                            TextWidth += CType(AppHost.Forms.GetActiveForm().ECHR_Filter, FarPoint.Win.Spread.CellType.ColumnHeaderRenderer).Picture.Width + 5
                        ElseIf pSheetView.ColumnHeader.Cells(HeaderRow - 1, pColIndex - 1).Renderer Is AppHost.Forms.GetActiveForm().ECHR_Trans Then
                            TextWidth += CType(AppHost.Forms.GetActiveForm().ECHR_Trans, FarPoint.Win.Spread.CellType.ColumnHeaderRenderer).Picture.Width + 5
                        ElseIf pSheetView.ColumnHeader.Cells(HeaderRow - 1, pColIndex - 1).Renderer Is AppHost.Forms.GetActiveForm().ECHR_TransFilter Then
                            TextWidth += CType(AppHost.Forms.GetActiveForm().ECHR_TransFilter, FarPoint.Win.Spread.CellType.ColumnHeaderRenderer).Picture.Width + 5
                        End If
                        If TextWidth > MaxWidth Then
                            MaxWidth = TextWidth
                        End If
                    End If
                Next HeaderRow
            End If

            ' The active form's main sheet takes its format from the column's variable info. Any
            ' other sheet is handled in the Else branch below.
            If pSheetView Is AppHost.Forms.GetActiveForm().Sheet Then
                ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Minus1, pColIndex, VarInfo)
                FmtString = VarInfo.Format
                Select Case VarInfo.DataType
                    Case Values.DataKind.Primary
                        ' An empty format, or one whose uppercase form equals the stored string,
                        ' is replaced by a fixed default for the column's data kind. Other kinds
                        ' keep their format as read.
                        If FmtString = "" Or UCase(FmtString) = StringTable.ReadString(383191) Then
                            FmtString = StringTable.ReadString(383206)
                        End If
                    Case Values.DataKind.Tertiary
                        If FmtString = "" Or UCase(FmtString) = StringTable.ReadString(383191) Then
                            FmtString = StringTable.ReadString(383032)
                        End If
                End Select

                For RowIndex = 1 To LastRow
                    CellValue = GetCellValue(pSheetView, RowIndex, pColIndex)
                    ' When DecimalSeparatorIndex is 1, ApplyFactorValue is called on the cell
                    ' value before it is formatted.
                    If GlobalSettings.DecimalSeparatorIndex = 1 Then
                        ApplyFactorValue(pColIndex, CellValue)
                    End If
                    ' Strings are measured as they are. Other values are formatted first, and if
                    ' the format string makes Format throw, the value is formatted with an empty
                    ' format instead.
                    If Not TypeOf CellValue Is String Then
                        Try
                            CellValue = Format(CellValue, FmtString)
                        Catch FormatEx As Exception
                            CellValue = Format(CellValue, "")
                        End Try
                    End If
                    If CellValue IsNot Nothing Then
                        ' Each measured width includes the zoom-scaled padding. The widest one
                        ' wins.
                        TextWidth = Gfx.MeasureString(CStr(CellValue), CellFont).Width + CellPadding
                        If TextWidth > MaxWidth Then
                            MaxWidth = TextWidth
                        End If
                    End If
                Next RowIndex
            Else
                ' Other sheets get their data kind from the column's Tag, choosing one of two
                ' fixed formats.
                If ParseReference(CStr(pSheetView.Columns(pColIndex - 1).Tag)) = Values.DataKind.Primary Then
                    FmtString = StringTable.ReadString(251290)
                Else
                    FmtString = StringTable.ReadString(383032)
                End If

                ' Measuring starts at row 3, so rows 1 and 2 of these sheets never affect the
                ' width.
                For DataRowIndex = 3 To LastRow
                    CellValue = GetCellValue(pSheetView, DataRowIndex, pColIndex)
                    If Not TypeOf CellValue Is String Then
                        Try
                            CellValue = Format(CellValue, FmtString)
                        Catch FormatEx As Exception
                            CellValue = Format(CellValue, "")
                        End Try
                    End If
                    If CellValue IsNot Nothing Then
                        TextWidth = Gfx.MeasureString(CStr(CellValue), CellFont).Width + CellPadding
                        If TextWidth > MaxWidth Then
                            MaxWidth = TextWidth
                        End If
                    End If
                Next DataRowIndex
            End If

            ' A pMaxWidth of 0 or below means no cap.
            If pMaxWidth > 0 AndAlso MaxWidth > pMaxWidth Then
                MaxWidth = pMaxWidth
            End If

            Gfx.Dispose()
        Catch ex As Exception
            ' Any failure during measuring disposes the Graphics object, if one was created, and
            ' falls back to the default column width.
            If Gfx IsNot Nothing Then
                Gfx.Dispose()
            End If
            MaxWidth = pSheetView.Columns.Default.Width
        End Try

        ' CInt rounds to the nearest integer, with ties going to the even number. Example: 87.5
        ' becomes 88 and 86.5 becomes 86.
        Return CInt(MaxWidth)
    End Function

    '===============================================================================================================================================
    '===============================================================================================================================================
    Public Function TransformQuotedText(pText As String, Optional pSeparator As String = "") As String
        ' Copies pText one character at a time. Characters outside a quoted run are swapped for
        ' replacement strings from the string table, while characters inside a quoted run are kept
        ' as they are. Because Len returns 0 for Nothing, a Nothing input returns an empty string.
        Dim Ch As String
        Dim InQuote As Boolean
        Dim TextLen As Integer
        Dim QuoteDepth As Integer
        Dim HasContent As Boolean
        Dim Result As String = ""

        TextLen = Len(pText)

        ' An empty separator argument falls back to Values.SecondaryText. Ch is always a single
        ' character, so only a one-character separator can ever match.
        If pSeparator = "" Then
            pSeparator = Values.SecondaryText
        End If

        For I As Integer = 1 To TextLen
            Ch = Mid(pText, I, 1)
            ' The quote test comes first and the separator test last. If the separator equals a
            ' character tested earlier, the earlier branch handles it. The quote character itself
            ' is always copied.
            If Ch = StringTable.ReadString(388185) Then
                ' A quote before any quoted content raises the depth, and any later quote lowers
                ' it. Depth 0 ends the quoted run. Example: quote, quote, letter, quote, quote
                ' goes through depths 1, 2, 2, 1 and 0.
                If InQuote Then
                    If Not HasContent Then
                        QuoteDepth = QuoteDepth + 1
                    Else
                        QuoteDepth = QuoteDepth - 1
                    End If
                    If QuoteDepth = 0 Then
                        InQuote = False
                    End If
                Else
                    InQuote = True
                    QuoteDepth = 1
                End If
                Result &= StringTable.ReadString(388185)
            ElseIf Ch = StringTable.ReadString(50523) Then
                ' This character is dropped outside quotes and kept inside them.
                If InQuote Then
                    Result &= Ch
                End If
            ElseIf Ch = StringTable.ReadString(241810) Then
                If InQuote Then
                    Result &= Ch
                Else
                    Result &= StringTable.ReadString(534392)
                End If
            ElseIf Ch = StringTable.ReadString(244249) Then
                If InQuote Then
                    Result &= Ch
                Else
                    Result &= StringTable.ReadString(534395)
                End If
            ElseIf Ch = StringTable.ReadString(244246) Then
                If InQuote Then
                    Result &= Ch
                Else
                    Result &= StringTable.ReadString(293506)
                End If
            ElseIf Ch = Values.PrimaryText Then
                If InQuote Then
                    Result &= Ch
                Else
                    Result &= StringTable.ReadString(293509)
                End If
            ElseIf Ch = StringTable.ReadString(37525) Or Ch = StringTable.ReadString(424615) Or Ch = StringTable.ReadString(424612) Then
                If InQuote Then
                    Result &= Ch
                Else
                    Result &= StringTable.ReadString(261249)
                End If
            ElseIf Ch = StringTable.ReadString(37224) Or Ch = StringTable.ReadString(388013) Or Ch = StringTable.ReadString(279562) Then
                If InQuote Then
                    Result &= Ch
                Else
                    Result &= StringTable.ReadString(388016)
                End If
            ElseIf Ch = pSeparator Then
                If InQuote Then
                    Result &= Ch
                Else
                    Result &= StringTable.ReadString(493436)
                End If
            ElseIf InQuote Then
                ' HasContent is set by the first quoted content character and is never cleared.
                ' From then on, every quote inside a run lowers the depth.
                HasContent = True
                Result &= Ch
            Else
                Result &= Ch
            End If
        Next I

        Return Result
    End Function

    Public Function StripQuotedText(pText As String) As String
        Dim Ch As String
        Dim InQuote As Boolean
        Dim TextLen, QuoteDepth As Integer
        Dim HasContent As Boolean
        Dim Result As String = ""

        ' Uses the same quote tracking as TransformQuotedText, but its only change is dropping the
        ' one character outside quotes. It reads pText.Length, so pText must not be Nothing.
        TextLen = pText.Length

        For I As Integer = 1 To TextLen
            Ch = Mid(pText, I, 1)
            If Ch = StringTable.ReadString(388185) Then
                If InQuote Then
                    If Not HasContent Then
                        QuoteDepth = QuoteDepth + 1
                    Else
                        QuoteDepth = QuoteDepth - 1
                    End If
                    If QuoteDepth = 0 Then
                        InQuote = False
                    End If
                Else
                    InQuote = True
                    QuoteDepth = 1
                End If
                Result &= StringTable.ReadString(388185)
            ElseIf Ch = StringTable.ReadString(50523) Then
                ' As in TransformQuotedText, the character is kept only inside a quoted run.
                If InQuote Then
                    Result &= Ch
                End If
            ElseIf InQuote Then
                HasContent = True
                Result &= Ch
            Else
                Result &= Ch
            End If
        Next I

        Return Result
    End Function

End Module
End Namespace
