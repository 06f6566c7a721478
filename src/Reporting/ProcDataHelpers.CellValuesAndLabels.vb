' Helpers that read and write cells of the active grid form's sheets and turn per-variable
' metadata into display text. Values are written through WriteActiveSheetCell or WriteCellValue at
' a row and column taken from the caller's row and variable numbers. Metadata is read from the
' form's PreviewSheet, where each setting key has its own row (the key's value plus one) and each
' variable has its own column. ReadVarInfo feeds FormatValueLabel, which builds one variable's
' label. BuildRangeText joins such labels for a list of variables and collapses consecutive runs.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports FarPoint.Win.Spread
Namespace Reporting
Partial Friend Module ProcDataHelpers
    Public Sub WriteCellText(ByRef ActiveDatasheet As String, ByVal Row As Integer, ByVal Col As Integer)

        ' The argument order differs from this method's own signature: the sheet comes first, then
        ' row and column, then the text.
        WriteCellValue(AppHost.ActiveDataFactory.GetActiveForm().Sheet, Row, Col, ActiveDatasheet)

    End Sub
    ''' <summary>
    ''' Only entries 1 to C1 of Vars are used. Each entry's Row is overwritten before the write, so
    ''' every value in D lands in the same sheet row, in the column given by that entry's VarNo.
    ''' </summary>
    Public Sub UpdateRows(ByRef Row As Integer, ByRef C1 As Integer, ByRef Vars() As Values.ValueType, ByRef D() As Object)

        Dim Col2 As Integer

        For Col2 = 1 To C1
            Vars(Col2).Row = Row
            With Vars(Col2)
                ' D is indexed by variable number, not by loop position. Every VarNo in
                ' Vars(1..C1) must therefore be a valid index into D.
                StoreValueAt(D(.VarNo), Vars(Col2))
            End With
        Next Col2

    End Sub
    Public Sub StoreValueAt(ByRef V As Object, ByRef VPar As Values.ValueType)
        ' The variable number doubles as the sheet column.
        WriteActiveSheetCell(V, VPar.Row, VPar.VarNo)
    End Sub
    ''' <summary>
    ''' Same logic as RepeatValue, but for a Double value.
    ''' </summary>
    Public Sub RepeatDoubleValue(ByRef V As Double, ByRef VarNo1 As Integer, ByRef RowNo As Integer, ByRef i As Integer, ByRef var_rows() As Integer, ByRef MissingCnt(,) As Integer)
        ' MissingCnt(VarNo, RowNo) is used as the target column. A zero or negative entry means
        ' there is nothing to write. Rows beyond var_rows(VarNo) are skipped before MissingCnt is
        ' indexed.
        If var_rows(VarNo1) >= RowNo Then
            If MissingCnt(VarNo1, RowNo) > 0 Then
                WriteActiveSheetCell(V, i, MissingCnt(VarNo1, RowNo))
            End If
        End If
    End Sub
    Public Sub RepeatValue(ByRef V As Object, ByRef VarNo As Integer, ByRef RowNo As Integer, ByRef i As Integer, ByRef var_rows() As Integer, ByRef MissingCnt(,) As Integer)
        If var_rows(VarNo) >= RowNo Then
            If MissingCnt(VarNo, RowNo) > 0 Then
                ' The value goes to sheet row i, not to RowNo.
                WriteActiveSheetCell(V, i, MissingCnt(VarNo, RowNo))
            End If
        End If
    End Sub
    Public Sub ResetLayout()
        ' Lens has slots 0 to FirstRowIndex. Slot 0 and slots whose row name is empty stay 0.
        Dim Lens(GlobalSettings.FirstRowIndex) As Integer
        Dim i As Integer

        For i = 1 To GlobalSettings.FirstRowIndex
            If GlobalSettings.RowNames(i) <> "" Then
                Lens(i) = GlobalSettings.RowNames(i).Length
            End If
        Next i
        ' Positions 1 to FirstRowIndex are passed with their name lengths, together with
        ' GlobalSettings.ColumnIndexes, to ArraySorter.ArgSortInts.
        ArraySorter.ArgSortInts(1, GlobalSettings.FirstRowIndex, Lens, GlobalSettings.ColumnIndexes)
        ReDim Lens(0)
        ' Clearing IsDataLoaded marks the loaded data as out of date once the layout has been
        ' rebuilt.
        GlobalSettings.IsDataLoaded = False
    End Sub
    Public Sub CopyRowValues(ByRef VarNo As Integer, ByRef Spec As String, ByRef Counts() As Integer, ByRef ItemList(,) As Integer)
        Dim j, m As Integer
        Dim Indexes(0) As Integer
        ' The spec is copied into Txt so the parser gets its own variable and cannot alter the
        ' caller's Spec through ByRef.
        Dim Txt As String = Spec

        ' Parsing sets Counts(VarNo) and fills Indexes(1..Counts(VarNo)), limited by
        ' FirstRowIndex.
        SpecParser.ParseIndexList(0, Txt, GlobalSettings.FirstRowIndex, Counts(VarNo), Indexes, False, "")
        For j = 1 To Counts(VarNo)
            m = UBound(ItemList, 2)
            ' Only the last dimension of a Visual Basic array can be resized with Preserve, so
            ' growth adds columns. For example, ItemList(5, 3) with six parsed indexes grows to
            ' (5, 6) at j = 4. It never shrinks, so entries left over from a longer earlier list
            ' stay beyond Counts(VarNo).
            If j > m Then
                ReDim Preserve ItemList(UBound(ItemList, 1), Counts(VarNo))
            End If
            ItemList(VarNo, j) = Indexes(j)
        Next j
    End Sub
    Public Function GetValueLabel(ByRef VarNo As Integer) As String
        ' With lag 0 and kind 0, no lag suffix or decoration is added. The result is the bare
        ' label chosen by Mode.
        Return FormatValueLabel(GlobalSettings.PrimaryFontInfo, 0, 0, VarNo)
    End Function
    Public Function FormatValueLabel(ByRef Mode As Integer, ByRef Lag As Double, ByRef Kind As Integer, ByRef VarNo As Integer) As String
        Dim S As String
        Dim Info As AppEnums.VarInfoType

        ' ReadVarInfo resets Info on every call. A second read therefore wipes the field from the
        ' first read, which is why the Case Else branch saves the name in S before reading the
        ' label.
        Select Case Mode
            Case 0
                ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Zero, VarNo, Info)
            Case 1
                ReadVarInfoFromActiveSheet(AppEnums.SettingKey.One, VarNo, Info)
                ' For strings, <= "" is true only for an empty or Nothing label. In that case the
                ' name is used instead.
                If Info.Label <= "" Then
                    ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Zero, VarNo, Info)
                Else
                    Info.Name = Info.Label
                End If
            Case -1
                Info.Name = StringTable.ReadString(295249)
            Case Else
                ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Zero, VarNo, Info)
                S = Info.Name
                ReadVarInfoFromActiveSheet(AppEnums.SettingKey.One, VarNo, Info)
                Info.Name = Trim(S & StringTable.ReadString(50523) & Info.Label)
                S = ""
        End Select

        ' A VarNo of zero or less returns an empty string for every mode, including the fixed text
        ' of Mode -1.
        If VarNo > 0 Then
            S = Info.Name
            ' A negative lag appends its absolute value after one marker, and a positive lag
            ' appends its value after another. For example, a Lag of -2 adds the first marker
            ' followed by "2". A zero lag adds nothing.
            If Lag < 0 Then
                S = S & StringTable.ReadString(1753) & CStr(Math.Abs(Lag))
            ElseIf Lag > 0 Then
                S = S & StringTable.ReadString(293499) & CStr(Lag)
            End If
            ' Kinds 1 to 14 wrap the text in a prefix and suffix from the string table. Any other
            ' Kind leaves it unchanged.
            Select Case Kind
                Case 1
                    S = StringTable.ReadString(37525) & S & StringTable.ReadString(1441982)
                Case 2
                    S = StringTable.ReadString(37525) & S & StringTable.ReadString(1441995)
                Case 3
                    S = StringTable.ReadString(37525) & S & StringTable.ReadString(1442012)
                Case 4
                    S = StringTable.ReadString(37525) & S & StringTable.ReadString(1442025)
                Case 5
                    S = StringTable.ReadString(964171) & S & StringTable.ReadString(37224)
                Case 6
                    S = StringTable.ReadString(1442042) & S & StringTable.ReadString(37224)
                Case 7
                    S = StringTable.ReadString(37525) & S & StringTable.ReadString(1442057)
                Case 8
                    S = StringTable.ReadString(933424) & S & StringTable.ReadString(37224)
                Case 9
                    S = StringTable.ReadString(37525) & S & StringTable.ReadString(1442074)
                Case 10
                    S = StringTable.ReadString(1109759) & S & StringTable.ReadString(37224)
                Case 11
                    S = StringTable.ReadString(37525) & S & StringTable.ReadString(1442089)
                Case 12
                    S = StringTable.ReadString(37525) & S & StringTable.ReadString(1442100)
                Case 13
                    S = StringTable.ReadString(37525) & S & StringTable.ReadString(1442107)
                Case 14
                    S = StringTable.ReadString(37525) & S & StringTable.ReadString(1442118)
            End Select
        Else
            S = ""
        End If
        Return S
    End Function
    Public Function BuildRangeText(ByRef Cnt As Integer, ByRef VarList() As Integer, ByRef Mode As Integer, ByRef Lag As Double, ByRef Kind As Integer) As String
        Dim Result As String

        ' An empty list gives an empty string. VarList and the work arrays are 1-based, and slot 0
        ' is unused.
        If Cnt = 0 Then
            Result = ""
        Else
            Dim n, Prev, Cur, Nxt As Integer
            Dim Order(), Sorted() As Integer
            Dim S As String
            Dim Keys() As Double
            Dim Labels(Cnt) As String
            ReDim Sorted(Cnt)
            ReDim Keys(Cnt)
            ReDim Order(Cnt)

            For n = 1 To Cnt
                Keys(n) = VarList(n)
            Next n
            ArraySorter.ArgSortDoubles(Cnt, Keys, Order)
            For n = 1 To Cnt
                ' Run detection below relies on consecutive numbers sitting next to each other in
                ' Sorted.
                Sorted(n) = CInt(Keys(Order(n)))
                Labels(n) = Trim(FormatValueLabel(Mode, Lag, Kind, Sorted(n)))
            Next n

            S = ""
            ' Prev and Nxt are clamped at the ends, so the last element compares with itself
            ' (difference 0) and always closes an open run. For example, 2, 3, 4, 7 gives L2, then
            ' the range separator and L4, then the list separator and L7. Element 3 is skipped
            ' because it lies inside the run.
            For n = 1 To Cnt
                If n > 1 Then
                    Prev = n - 1
                Else
                    Prev = 1
                End If
                Cur = n
                If n < Cnt Then
                    Nxt = n + 1
                Else
                    Nxt = Cnt
                End If
                ' S is tested for emptiness rather than n = 1. A label that formats to "" (VarNo
                ' of zero or less) therefore leaves S empty, and the next label starts the text.
                If S > "" Then
                    ' Duplicate numbers differ by 0, so they count as a break and are appended
                    ' with the list separator.
                    If Sorted(Cur) - Sorted(Prev) = 1 Then
                        If Sorted(Nxt) - Sorted(Cur) <> 1 Then
                            S = S & StringTable.ReadString(295317) & Labels(Cur)
                        End If
                    Else
                        S = S & StringTable.ReadString(37484) & Labels(Cur)
                    End If
                Else
                    S = Labels(Cur)
                End If
            Next n
            Result = S
            S = ""
            Array.Clear(Labels, 0, Labels.Length)
            Array.Clear(Sorted, 0, Sorted.Length)
            Array.Clear(Keys, 0, Keys.Length)
            Array.Clear(Order, 0, Order.Length)
        End If
        Return Result
    End Function
    Public Function GetCellValue(ByVal Key As AppEnums.SettingKey, ByVal Col As Integer, ByRef Sheet As SheetView) As Object
        Dim V As Object = Nothing

        If Col > 0 Then
            ' The setting key maps to sheet row key + 1, and the column is the variable number. A
            ' column of zero or less returns Nothing without touching the sheet.
            V = GetCellValue(Sheet, Key + 1, Col)
            ' Only the data-type row is converted through ParseDataType. The other rows come back
            ' as stored.
            If Key = AppEnums.SettingKey.Two Then
                V = ParseDataType(V)
            End If
        End If
        Return V
    End Function
    Public Function GetActiveCellValue(ByVal Key As AppEnums.SettingKey, ByVal Col As Integer) As Object
        Dim Frm As ZENDEZO.GrdFrm = AppHost.ActiveDataFactory.GetActiveForm()
        Dim Sheet As SheetView = Frm.PreviewSheet
        Dim V As Object = GetCellValue(Key, Col, Sheet)
        ' The sheet is passed ByRef, so it is assigned back to keep PreviewSheet in step with any
        ' replacement made during the read.
        Frm.PreviewSheet = Sheet
        Return V
    End Function
    Public Sub ReadVarInfo(ByVal Key As AppEnums.SettingKey, ByVal Col As Integer, ByRef Info As AppEnums.VarInfoType, ByRef Sheet As SheetView)
        Try
            ' Info is cleared first, so only the requested field is set. Minus1 fills all eleven.
            Info = Nothing
            Select Case Key
                Case AppEnums.SettingKey.Minus1
                    Info.Name = SeriesModule.TrimSurroundingChars(CStr(GetCellValue(AppEnums.SettingKey.Zero, Col, Sheet)))
                    Info.Label = SeriesModule.TrimSurroundingChars(CStr(GetCellValue(AppEnums.SettingKey.One, Col, Sheet)))
                    Info.DataType = CType(GetCellValue(AppEnums.SettingKey.Two, Col, Sheet), Values.DataKind)
                    Info.Format = SeriesModule.TrimSurroundingChars(CStr(GetCellValue(AppEnums.SettingKey.Three, Col, Sheet)))
                    Info.ValueLabel = SeriesModule.TrimSurroundingChars(CStr(GetCellValue(AppEnums.SettingKey.Four, Col, Sheet)))
                    Info.ValueOrder = SeriesModule.TrimSurroundingChars(CStr(GetCellValue(AppEnums.SettingKey.Five, Col, Sheet)))
                    Info.Transform = SeriesModule.TrimSurroundingChars(CStr(GetCellValue(AppEnums.SettingKey.Six, Col, Sheet)))
                    Info.Note = SeriesModule.TrimSurroundingChars(CStr(GetCellValue(AppEnums.SettingKey.Seven, Col, Sheet)))
                    Info.GroupBy = SeriesModule.TrimSurroundingChars(CStr(GetCellValue(AppEnums.SettingKey.Eight, Col, Sheet)))
                    Info.Filter = SeriesModule.TrimSurroundingChars(CStr(GetCellValue(AppEnums.SettingKey.Nine, Col, Sheet)))
                    Info.AdvancedFilter = SeriesModule.TrimSurroundingChars(CStr(GetCellValue(AppEnums.SettingKey.Ten, Col, Sheet)))
                Case AppEnums.SettingKey.Zero
                    Info.Name = SeriesModule.TrimSurroundingChars(CStr(GetCellValue(AppEnums.SettingKey.Zero, Col, Sheet)))
                Case AppEnums.SettingKey.One
                    Info.Label = SeriesModule.TrimSurroundingChars(CStr(GetCellValue(AppEnums.SettingKey.One, Col, Sheet)))
                Case AppEnums.SettingKey.Two
                    Info.DataType = CType(GetCellValue(AppEnums.SettingKey.Two, Col, Sheet), Values.DataKind)
                Case AppEnums.SettingKey.Three
                    Info.Format = SeriesModule.TrimSurroundingChars(CStr(GetCellValue(AppEnums.SettingKey.Three, Col, Sheet)))
                Case AppEnums.SettingKey.Four
                    Info.ValueLabel = SeriesModule.TrimSurroundingChars(CStr(GetCellValue(AppEnums.SettingKey.Four, Col, Sheet)))
                Case AppEnums.SettingKey.Five
                    Info.ValueOrder = SeriesModule.TrimSurroundingChars(CStr(GetCellValue(AppEnums.SettingKey.Five, Col, Sheet)))
                Case AppEnums.SettingKey.Six
                    Info.Transform = SeriesModule.TrimSurroundingChars(CStr(GetCellValue(AppEnums.SettingKey.Six, Col, Sheet)))
                Case AppEnums.SettingKey.Seven
                    ' The note and group-by rows (Seven and Eight) get a plain Trim rather than
                    ' SeriesModule.TrimSurroundingChars.
                    Info.Note = Trim(CStr(GetCellValue(AppEnums.SettingKey.Seven, Col, Sheet)))
                Case AppEnums.SettingKey.Eight
                    Info.GroupBy = Trim(CStr(GetCellValue(AppEnums.SettingKey.Eight, Col, Sheet)))
                Case AppEnums.SettingKey.Nine
                    Info.Filter = SeriesModule.TrimSurroundingChars(CStr(GetCellValue(AppEnums.SettingKey.Nine, Col, Sheet)))
                Case AppEnums.SettingKey.Ten
                    Info.AdvancedFilter = SeriesModule.TrimSurroundingChars(CStr(GetCellValue(AppEnums.SettingKey.Ten, Col, Sheet)))
            End Select
        Catch ex As Exception
        End Try
    End Sub
    Public Sub ReadVarInfoFromActiveSheet(ByVal Key As AppEnums.SettingKey, ByVal Col As Integer, ByRef Info As AppEnums.VarInfoType)
        Dim Frm As ZENDEZO.GrdFrm = AppHost.ActiveDataFactory.GetActiveForm()
        Dim Sheet As SheetView = Frm.PreviewSheet
        ReadVarInfo(Key, Col, Info, Sheet)
        Frm.PreviewSheet = Sheet
    End Sub
    Public Sub ReadDataType(ByRef V As Values.ValueType)
        ' For a VarNo of zero or less, GetCellValue returns Nothing, which converts to the enum's
        ' zero value.
        V.DataType = CType(GetActiveCellValue(AppEnums.SettingKey.Two, V.VarNo), Values.DataKind)
    End Sub
    Public Function GetLabelText(ByRef VarNo As Integer) As String
        Return CStr(GetActiveCellValue(AppEnums.SettingKey.One, VarNo))
    End Function
    Public Function GetNoteText(ByRef VarNo As Integer) As String
        Return CStr(GetActiveCellValue(AppEnums.SettingKey.Seven, VarNo))
    End Function
    Public Function GetValueLabelText(ByRef VarNo As Integer) As String
        Dim S As String

        If VarNo > 0 Then
            ' This reads row key Three for the variable, not the value-label row key Four.
            S = SeriesModule.TrimSurroundingChars(CStr(GetActiveCellValue(AppEnums.SettingKey.Three, VarNo)))
            ' InStr returns 0 or a positive position, so the bitwise Or of the two is nonzero
            ' exactly when either string-table marker occurs. Such text is discarded and an empty
            ' string is returned.
            If (InStr(S, StringTable.ReadString(279562)) Or InStr(S, StringTable.ReadString(424612))) <> 0 Then
                S = ""
            End If
        Else
            S = ""
        End If
        Return S
    End Function

End Module
End Namespace
