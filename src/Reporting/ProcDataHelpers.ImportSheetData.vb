' Moves report cells between a spreadsheet grid, a typed binary data file and the clipboard, and
' maps statistic names to header columns. `WriteVariant` writes each value as a type-tag byte plus
' a payload. `ReadIntoCell` and `SkipValue` consume that same layout, so all three must agree for
' every tag. The three `ImportSheet*` routines open a file and hand it to `RunImportStage` with a
' stage number. The copy routines turn a `CellRange` into 1-based inclusive bounds and build
' tab-separated text, with `CopyRangeWithHeaders` first using `NormalizeRange` to expand whole-row
' or whole-column selections.
Imports System.Text

Namespace Reporting
Partial Module ProcDataHelpers

    ''' <summary>
    ''' Returns the 1-based position of the first header in `SheetCols` whose trimmed, upper-cased
    ''' text contains the token for `Q`, or 1 when `Q` is unknown or nothing matches. Element 0 is
    ''' never examined. Matching is by substring, so "VAR" also hits a header such as "REL VAR%";
    ''' column order therefore decides which one wins.
    ''' </summary>
    Public Function FindColumnIndex(ByVal SheetCols() As String, ByVal Q As String) As Integer
        Dim I As Integer
        Dim cx As Integer
        Dim ColChar As String

        I = 1
        ColChar = ""
        cx = SheetCols.GetUpperBound(0)
        Select Case Q
            Case "Variance Percent" : ColChar = "VAR%"
            Case "Absolute Variance Percent" : ColChar = "ABS VAR%"
            Case "Relative Absolute Variance Percent" : ColChar = "REL ABS VAR%"
            ' "Significant Decimals" sets no token, so no search is made; the setting is returned
            ' directly, with zero replaced by 1.
            Case "Significant Decimals" : I = GlobalSettings.DefaultColumnWidth
                If I = 0 Then I = 1
            Case "Relative Variance Percent" : ColChar = "REL VAR%"
            Case "Variance" : ColChar = "VAR"
            Case "Relative Variance" : ColChar = "REL VAR"
        End Select

        If ColChar <> "" Then
            For r1 As Integer = 1 To cx
                If InStr(UCase(Trim(SheetCols(r1))), ColChar) Then
                    Return r1
                End If
            Next
        End If

        Return I
    End Function

    ''' <summary>
    ''' Same search as `FindColumnIndex`, but several case labels and tokens are read from
    ''' `StringTable` at run time. `Select Case` tests the labels in order and takes the first equal
    ''' one. "Significant Decimals" uses the column-count setting instead of the width.
    ''' </summary>
    Public Function FindRecordIndex(ByVal SheetCols() As String, ByVal Q As String) As Integer
        Dim I As Integer
        Dim cx As Integer
        Dim ColChar As String

        I = 1
        ColChar = ""
        cx = SheetCols.GetUpperBound(0)
        Select Case Q
            Case "Variance Percent" : ColChar = "VAR%"
            Case "Absolute Variance Percent" : ColChar = StringTable.ReadString(1441553)
            Case StringTable.ReadString(1441572) : ColChar = StringTable.ReadString(1441589)
            Case StringTable.ReadString(1441429) : ColChar = StringTable.ReadString(1441604)
            Case "Relative Absolute Variance Percent" : ColChar = StringTable.ReadString(1441619)
            Case StringTable.ReadString(1441636) : ColChar = StringTable.ReadString(1441651)
            Case "Relative Variance Percent" : ColChar = "REL VAR%"
            Case "Variance" : ColChar = "VAR"
            Case StringTable.ReadString(1441666) : ColChar = StringTable.ReadString(1441685)
            Case StringTable.ReadString(1441411) : ColChar = StringTable.ReadString(1441411)
            Case "Significant Decimals" : I = GlobalSettings.DefaultColumnCount
                If I = 0 Then I = 1
        End Select

        ' An empty token, from an unmatched `Q` or the decimals case, skips the scan and returns
        ' `I`.
        If ColChar <> "" Then
            For r1 As Integer = 1 To cx
                If InStr(UCase(Trim(SheetCols(r1))), ColChar) Then
                    Return r1
                End If
            Next
        End If

        Return I
    End Function

    ''' <summary>
    ''' Writes one value as a tag byte (its `VariantType`) followed by a payload chosen by that tag.
    ''' For example, an Integer 42 writes tag `VariantType.Integer` and then 42 through the Int32
    ''' overload.
    ''' </summary>
    Public Sub WriteVariant(ByVal DataFile As DataSession, ByVal VarNumb As Object)
        Dim vntype As VariantType

        If VarNumb IsNot Nothing Then
            vntype = VarType(VarNumb)
            ' The tag goes first so a reader knows which payload follows; `ReadIntoCell` and
            ' `SkipValue` branch on this byte.
            DataFile.Write(CByte(vntype))

            Select Case vntype
                Case VariantType.Short
                    DataFile.Write(CShort(VarNumb))

                Case VariantType.Integer
                    DataFile.Write(CInt(VarNumb))

                Case VariantType.Long
                    DataFile.Write(CLng(VarNumb))

                Case VariantType.Single
                    DataFile.Write(CSng(VarNumb))

                Case VariantType.Double
                    DataFile.Write(CDbl(VarNumb))

                Case VariantType.Date
                    ' Dates are stored as an OLE Automation double and rebuilt with
                    ' `DateTime.FromOADate` on read.
                    DataFile.Write(CDate(VarNumb).ToOADate)

                Case VariantType.String
                    DataFile.Write(CStr(VarNumb))

                Case Else
                    ' Any other type, such as Boolean or Decimal, keeps its own tag but is stored
                    ' as text; the readers' `Case Else` reads a string to match.
                    DataFile.Write(CStr(VarNumb))

            End Select
        Else
            ' `Nothing` is written as tag 0 (`VariantType.Empty`) with no payload, and readers
            ' consume nothing further for it.
            DataFile.Write(CByte(0))
        End If

    End Sub

    ''' <summary>
    ''' Reads one tagged value and stores it in the sheet. `r1` and `C` are 1-based and converted to
    ''' the sheet's 0-based indices. An Empty tag leaves the cell unchanged.
    ''' </summary>
    Public Sub ReadIntoCell(ByVal DataFile As DataSession, ByVal r1 As Integer, ByVal C As Integer, ByVal vnMaxtrix As FarPoint.Win.Spread.SheetView)
        Dim valType As VariantType
        Dim xvar As Double

        With vnMaxtrix
            valType = CType(DataFile.ReadByte, VariantType)
            Select Case valType
                Case VariantType.Empty

                Case VariantType.Short
                    .SetValue(r1 - 1, C - 1, DataFile.ReadInt16)
                Case VariantType.Integer
                    .SetValue(r1 - 1, C - 1, DataFile.ReadInt32)
                Case VariantType.Long
                    .SetValue(r1 - 1, C - 1, DataFile.ReadInt64)
                Case VariantType.Single
                    .SetValue(r1 - 1, C - 1, DataFile.ReadSingle)
                Case VariantType.Double
                    .SetValue(r1 - 1, C - 1, DataFile.ReadDouble)
                Case VariantType.Date
                    xvar = DataFile.ReadDouble
                    .SetValue(r1 - 1, C - 1, DateTime.FromOADate(xvar))
                Case VariantType.String
                    .SetValue(r1 - 1, C - 1, DataFile.ReadString)
                Case Else
                    .SetValue(r1 - 1, C - 1, DataFile.ReadString)

            End Select
        End With
    End Sub

    ''' <summary>
    ''' Advances the stream past one tagged value without storing it, reading exactly the payload
    ''' `WriteVariant` wrote for that tag so that later reads stay aligned.
    ''' </summary>
    Public Sub SkipValue(ByVal DataFile As DataSession)
        Dim xvar As Double

        Select Case CType(DataFile.ReadByte, VariantType)
            Case VariantType.Empty

            Case VariantType.Short
                Dim VarNumb As Short
                VarNumb = DataFile.ReadInt16
            Case VariantType.Integer
                Dim vnum As Integer
                vnum = DataFile.ReadInt32
            Case VariantType.Long
                Dim Varin4 As Long
                Varin4 = DataFile.ReadInt64
            Case VariantType.Single
                Dim Varin As Single
                Varin = DataFile.ReadSingle
            Case VariantType.Double
                Dim xvard As Double
                xvard = DataFile.ReadDouble
            Case VariantType.Date
                xvar = DataFile.ReadDouble
            Case VariantType.String
                Dim VarNumb As String
                VarNumb = DataFile.ReadString
            Case Else
                Dim VarNumb As String
                VarNumb = DataFile.ReadString
        End Select

    End Sub

    ''' <summary>
    ''' Opens `nam` for reading and runs import stage 1, which fills the caller's
    ''' `GroupByDefinition`. The other `ByRef` slots are local placeholders.
    ''' </summary>
    Friend Sub ImportSheetData(ByRef Proceed As AppEnums.GroupByDefinition, ByVal nam As String, ByRef errorrecordedLF As Boolean)
        Dim TempfrmNSCSSCls As New DataSession
        Dim ResultGood As Boolean
        Dim MyLoads As AppEnums.FileHeader
        Dim tflags5() As AppEnums.VarInfoType
        Dim VNums As AppEnums.ExportOptions

        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ResultGood = TempfrmNSCSSCls.OpenFile(PathHelper.OpenMode.Read2, nam, False)

            Dim lngNumberOfMatrices As Long = RunImportStage(TempfrmNSCSSCls, MyLoads, Proceed, VNums, tflags5, errorrecordedLF, 1)
        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            errorrecordedLF = True
        End Try
        ' Runs after both the normal and the failure path, so the session is closed either way.
        Dim ResultGoodc As Boolean = TempfrmNSCSSCls.Close()
    End Sub

    ''' <summary>
    ''' Stage 2 variant: the caller's `ExportOptions` occupies the fourth argument of
    ''' `RunImportStage`.
    ''' </summary>
    Friend Sub ImportSheetInfo(ByRef Proceed As AppEnums.ExportOptions, ByVal nam As String, ByRef errorrecordedLF As Boolean)
        Dim VNums As AppEnums.GroupByDefinition
        Dim TempfrmNSCSSCls As New DataSession
        Dim ResultGood As Boolean
        Dim MyLoads As AppEnums.FileHeader
        Dim tflags5() As AppEnums.VarInfoType

        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ResultGood = TempfrmNSCSSCls.OpenFile(PathHelper.OpenMode.Read2, nam, False)

            Dim lngNumberOfMatrices As Long = RunImportStage(TempfrmNSCSSCls, MyLoads, VNums, Proceed, tflags5, errorrecordedLF, 2)
        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            errorrecordedLF = True
        End Try
        Dim ResultGoodc As Boolean = TempfrmNSCSSCls.Close()
    End Sub

    ''' <summary>
    ''' Stage 3 variant: the caller's `VarInfoType` array is passed in the fifth argument.
    ''' </summary>
    Friend Sub ImportSheetVars(ByRef Proceed() As AppEnums.VarInfoType, ByVal nam As String, ByRef errorrecordedLF As Boolean)
        Dim TempfrmNSCSSCls As New DataSession
        Dim ResultGood As Boolean
        Dim VNums As AppEnums.GroupByDefinition
        Dim MyLoads As AppEnums.FileHeader
        Dim SaveInfo As AppEnums.ExportOptions

        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ResultGood = TempfrmNSCSSCls.OpenFile(PathHelper.OpenMode.Read2, nam, False)

            Dim lngNumberOfMatrices As Long = RunImportStage(TempfrmNSCSSCls, MyLoads, VNums, SaveInfo, Proceed, errorrecordedLF, 3)
        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            errorrecordedLF = True
        End Try
        Dim ResultGoodc As Boolean = TempfrmNSCSSCls.Close()
    End Sub

    ''' <summary>
    ''' Splits the text on separators from `StringTable` and converts a numeric part to a
    ''' `DataKind`. Two parts use element 2 and one part uses element 1; any other count gives
    ''' Primary. `CInt` throws on a non-numeric part.
    ''' </summary>
    Public Function ParseReference(ByVal sText1 As String) As Values.DataKind
        Dim I As Integer
        Dim v1() As String
        ReDim v1(0)
        I = SeriesModule.SplitByAnyChar(sText1, StringTable.ReadString(244252), v1)
        If I = 2 Then
            Return CType(CInt(v1(2)), Values.DataKind)
        ElseIf I = 1 Then
            Return CType(CInt(v1(1)), Values.DataKind)
        End If
        Return Values.DataKind.Primary
    End Function

    ''' <summary>
    ''' With exactly two parts, element 1 is converted to Boolean ("True", "False" or a number are
    ''' accepted; other text throws). Every other count yields True.
    ''' </summary>
    Public Function ParseFlag(ByVal sText1 As String) As Boolean
        Dim I As Integer
        Dim v1() As String
        ReDim v1(0)
        I = SeriesModule.SplitByAnyChar(sText1, StringTable.ReadString(244252), v1)
        If I = 2 Then
            Return CType(v1(1), Boolean)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Replaces -1 markers in a range with explicit bounds; `TArray` is `ByRef`, so the caller
    ''' receives the new range. A column of -1 means whole rows, and a row of -1 means whole
    ''' columns.
    ''' </summary>
    Public Sub NormalizeRange(ByRef tfarvit As FarPoint.Win.Spread.SheetView, ByRef TArray As FarPoint.Win.Spread.Model.CellRange)

        ' For whole rows, the width is the sheet's non-empty column count when all rows are meant;
        ' otherwise it is the last filled column within those rows. The range always starts at
        ' column 0.
        If TArray.Column = -1 Then
            Dim longn As Integer
            If TArray.Row = -1 Then
                longn = tfarvit.NonEmptyColumnCount
            Else
                longn = GetLastFilledColumnInRows(tfarvit, TArray.Row, TArray.RowCount)
            End If
            If longn > 0 Then
                TArray = New FarPoint.Win.Spread.Model.CellRange(TArray.Row, 0, TArray.RowCount, longn)
            Else
                ' When no filled column is found, the global `FirstRowIndex` setting becomes the
                ' column count.
                TArray = New FarPoint.Win.Spread.Model.CellRange(TArray.Row, 0, TArray.RowCount, GlobalSettings.FirstRowIndex)
            End If
        End If

        ' Runs after the column step, so a (-1,-1) range passes through both. For example, with 5
        ' filled columns and 20 filled rows, (-1,-1,1,1) becomes (-1,0,1,5) and then (0,0,20,5).
        If TArray.Row = -1 Then
            Dim lonn As Integer
            lonn = GetLastFilledRowInColumns(tfarvit, TArray.Column, TArray.ColumnCount)
            If lonn > 0 Then
                TArray = New FarPoint.Win.Spread.Model.CellRange(0, TArray.Column, lonn, TArray.ColumnCount)
            Else
                TArray = New FarPoint.Win.Spread.Model.CellRange(0, TArray.Column, GlobalSettings.LastRowIndex, TArray.ColumnCount)
            End If
        End If

        If TArray Is Nothing Then
            TArray = New FarPoint.Win.Spread.Model.CellRange(tfarvit.ActiveRowIndex, tfarvit.ActiveColumnIndex, 1, 1)
        End If

    End Sub

    ''' <summary>
    ''' Copies the range as tab-separated text. Zero-based `Row`/`Column` plus counts become 1-based
    ''' inclusive bounds: `Row` 2 with `RowCount` 3 gives rows 3 to 5.
    ''' </summary>
    Public Sub CopyRangeToClipboard(ByRef MaxtrixCopy As FarPoint.Win.Spread.SheetView, ByVal TArray As FarPoint.Win.Spread.Model.CellRange)
        Dim I As Integer
        Dim r1 As Integer
        Dim ir1 As Integer
        Dim irr0 As Integer
        Dim irr1 As Integer
        Dim irow As Integer

        ir1 = TArray.Row + 1
        irr1 = TArray.Row + TArray.RowCount
        irr0 = TArray.Column + 1
        I = TArray.Column + TArray.ColumnCount
        Dim theText As StringBuilder
        Dim sTab As String = ControlChars.Tab

        ' The clipboard is cleared first, so an empty result leaves it empty rather than holding
        ' stale text.
        My.Computer.Clipboard.Clear()
        theText = New StringBuilder
        For irow = ir1 To irr1
            ' Every 10000th row updates the status bar; the final call clears it.
            If irow Mod 10000 = 0 Then
                SetStatusMessage("Processing Save to Clipboard Row=" & CStr(irow), False, True)
            End If
            For r1 = irr0 To I
                theText.Append(CStr(GetCellValue(MaxtrixCopy, irow, r1)))
                If r1 <> I Then
                    theText.Append(sTab)
                End If
            Next
            ' A line break separates rows, with none after the last row.
            If irow < irr1 Then
                theText.Append(vbCrLf)
            End If
        Next
        If theText.Length > 0 Then
            My.Computer.Clipboard.SetText(theText.ToString)
        End If
        SetStatusMessage("", False, True)
    End Sub

    ''' <summary>
    ''' Copies the whole sheet (`contents` True) or the current selection, adding column labels when
    ''' whole columns were meant and row labels when whole rows were meant.
    ''' </summary>
    Public Sub CopyRangeWithHeaders(ByRef MaxtrixCopy As FarPoint.Win.Spread.SheetView, Optional ByVal contents As Boolean = True)
        Dim I As Integer
        Dim r1 As Integer
        Dim ir1 As Integer
        Dim irr0 As Integer
        Dim irr1 As Integer
        Dim irow As Integer
        Dim CopyHeader As Boolean
        Dim CopyItem As Boolean

        Dim TArray As FarPoint.Win.Spread.Model.CellRange
        If contents = True Then
            TArray = New FarPoint.Win.Spread.Model.CellRange(-1, -1, 1, 1)
        Else
            TArray = FormatParser.GetSelectionOrActiveCell(MaxtrixCopy, 0)
        End If
        ' The header flags must be taken before `NormalizeRange` replaces the -1 markers they
        ' test.
        CopyHeader = (TArray.Row = -1)
        CopyItem = (TArray.Column = -1)

        NormalizeRange(MaxtrixCopy, TArray)
        ir1 = TArray.Row + 1
        irr1 = TArray.Row + TArray.RowCount
        irr0 = TArray.Column + 1
        I = TArray.Column + TArray.ColumnCount
        Dim theText As StringBuilder
        Dim sTab As String = ControlChars.Tab

        My.Computer.Clipboard.Clear()
        theText = New StringBuilder
        If CopyHeader = True Then
            If CopyItem = True Then
                ' A leading tab leaves an empty corner cell so the column labels line up above the
                ' data when row labels occupy the first column.
                theText.Append(sTab)
            End If
            For r1 = irr0 To I
                theText.Append(MaxtrixCopy.GetColumnLabel(0, r1 - 1))
                If r1 <> I Then
                    theText.Append(sTab)
                End If
            Next
            theText.Append(vbCrLf)
        End If


        For irow = ir1 To irr1
            If irow Mod 10000 = 0 Then
                SetStatusMessage("Processing Save to Clipboard Row=" & CStr(irow), False, True)
            End If

            If CopyItem = True Then
                ' The row label comes from row-header column 0 and precedes that row's cells.
                theText.Append(MaxtrixCopy.GetRowLabel(irow - 1, 0) & sTab)
            End If

            For r1 = irr0 To I
                theText.Append(CStr(GetCellValue(MaxtrixCopy, irow, r1)))
                If r1 <> I Then
                    theText.Append(sTab)
                End If
            Next
            If irow < irr1 Then
                theText.Append(vbCrLf)
            End If
        Next
        If theText.Length > 0 Then
            My.Computer.Clipboard.SetText(theText.ToString)
        End If
        SetStatusMessage("", False, True)
    End Sub

    ''' <summary>
    ''' Like `CopyRangeToClipboard`, but only rows for which `FilterEvaluator.CanShowRow` returns
    ''' True are copied. Skipped rows add no text and no line break.
    ''' </summary>
    Public Sub CopyVisibleRows(ByRef MaxtrixCopy As FarPoint.Win.Spread.SheetView, ByVal TArray As FarPoint.Win.Spread.Model.CellRange)
        Dim I As Integer
        Dim r1 As Integer
        Dim ir1 As Integer
        Dim irr0 As Integer
        Dim irr1 As Integer
        Dim irow As Integer

        ir1 = TArray.Row + 1
        irr1 = TArray.Row + TArray.RowCount
        irr0 = TArray.Column + 1
        I = TArray.Column + TArray.ColumnCount
        Dim theText As StringBuilder
        Dim sTab As String = ControlChars.Tab

        My.Computer.Clipboard.Clear()
        theText = New StringBuilder
        For irow = ir1 To irr1
            If irow Mod 10000 = 0 Then
                SetStatusMessage("Processing Save to Clipboard Row=" & CStr(irow), False, True)
            End If
            If FilterEvaluator.CanShowRow(irow, True) Then
                For r1 = irr0 To I
                    theText.Append(CStr(GetCellValue(MaxtrixCopy, irow, r1)))
                    If r1 <> I Then
                        theText.Append(sTab)
                    End If
                Next

                ' The break is added only after a kept row that is not the range's last row.
                If irow < irr1 Then
                    theText.Append(vbCrLf)
                End If
            End If
        Next
        If theText.Length > 0 Then
            My.Computer.Clipboard.SetText(theText.ToString)
        End If
        SetStatusMessage("", False, True)

    End Sub

End Module
End Namespace
