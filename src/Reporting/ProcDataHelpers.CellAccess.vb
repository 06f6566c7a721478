' Reads cells from the active grid form's sheet and turns them into values shaped by a
' Values.ValueType record; it also writes numbers, text and objects back into a sheet. Reads flow
' from GetRowValue, GetCellDouble or GetCellString into GetSheetValue and then ResolveCellValue.
' ResolveCellValue fetches the raw cell with GetCellValue and sorts it with ClassifyCellValue. It
' then applies the record's range limits, add-constant, power transform and missing-value codes.
' Throughout, -1.7E+308 marks a missing number and "" marks a missing text result, alongside the
' record's IsMissing flag, which ResolveCellValue and GetCellFormattedValue reset on each call.
' Coordinates passed to these methods are 1-based and converted to the sheet's 0-based indices,
' and the writers silently ignore any exception.
Option Strict Off
Option Explicit On
Imports FarPoint.Win.Spread
Imports ZENDEZO

Namespace Reporting
Partial Module ProcDataHelpers
    ''' <summary>
    ''' Writes aVariant only when the slot is active, that is when active(column) &lt;&gt; 0. The
    ''' sheet row comes from gridrow(column) and the sheet column from the parameter named row, both
    ''' 1-based. With column = 3, gridrow(3) = 5 and row = 2, the value lands at zero-based (4, 1).
    ''' A target beyond the sheet's row or column count is skipped rather than growing the sheet.
    ''' Any exception, such as column falling outside active or gridrow, is swallowed.
    ''' </summary>
    Private Sub SetObjectCell(ByVal column As Integer, ByVal row As Integer, ByVal aVariant As Object, ByRef GrdFrm As ZENDEZO.GrdFrm, ByRef active() As Integer, ByRef gridrow() As Integer)
        Try

            If active(column) <> 0 Then

                If gridrow(column) <= GrdFrm.GetSheetView().RowCount And row <= GrdFrm.GetSheetView().ColumnCount Then
                    GrdFrm.GetSheetView().SetValue(gridrow(column) - 1, row - 1, aVariant)
                End If
            End If

        Catch Exception As System.Exception
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same slot and bounds rules as SetObjectCell, but the missing marker -1.7E+308 is
    ''' written as the text "***" instead of as a number. In the Else branch aDouble equals
    ''' -1.7E+308, so the test against +1.7E+308 holds and "***" is written. +1.7E+308 itself takes
    ''' the first branch and is stored as a number.
    ''' </summary>
    Private Sub SetNumericCell(ByVal column As Integer, ByVal row As Integer, ByVal aDouble As Double, ByRef GrdFrm As ZENDEZO.GrdFrm, ByRef active() As Integer, ByRef gridrow() As Integer)
        Try
            If active(column) <> 0 Then
                If gridrow(column) <= GrdFrm.GetSheetView().RowCount And row <= GrdFrm.GetSheetView().ColumnCount Then
                    If aDouble <> -1.7E+308 Then
                        GrdFrm.GetSheetView().SetValue(gridrow(column) - 1, row - 1, aDouble)
                    Else
                        If aDouble <> 1.7E+308 Then
                            GrdFrm.GetSheetView().SetValue(gridrow(column) - 1, row - 1, "***")
                        End If
                    End If
                End If
            End If
        Catch Exception As System.Exception
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same slot and bounds rules as SetObjectCell. An empty string writes nothing, so the
    ''' cell keeps its previous content. Nothing compares equal to "" in Visual Basic and is skipped
    ''' the same way.
    ''' </summary>
    Private Sub SetTextCell(ByVal column As Integer, ByVal row As Integer, ByVal aString As String, ByRef GrdFrm As ZENDEZO.GrdFrm, ByRef active() As Integer, ByRef gridrow() As Integer)
        Try
            If active(column) <> 0 Then
                If gridrow(column) <= GrdFrm.GetSheetView().RowCount And row <= GrdFrm.GetSheetView().ColumnCount Then
                    If aString <> "" Then
                        GrdFrm.GetSheetView().SetValue(gridrow(column) - 1, row - 1, aString)
                    End If
                End If
            End If
        Catch Exception As System.Exception
        End Try
    End Sub
    ''' <summary>
    ''' Works on sheet column _ServeCo - 1, where _ServeCo is 1-based; a zero or negative _ServeCo
    ''' does nothing. The column is first reset through ClearSheetRange and the sheet is handed back
    ''' through SetSheetView2. Only then are labels written, so rows that get no label are left in
    ''' the cleared state.
    ''' </summary>
    Private Sub InsertRowWithLabels(ByVal _ServeCo As Integer, ByRef GrdFrm As ZENDEZO.GrdFrm)
        Try
            If _ServeCo > 0 Then
                Dim heSpread As FarPoint.Win.Spread.SheetView = GrdFrm.GetSheetView()
                With GrdFrm
                    Dim aSheet As FarPoint.Win.Spread.SheetView = .GetSheetView()
                    ' Passes row 0, zero-based column _ServeCo - 1, the sheet's row count and 1 as
                    ' the span to ClearSheetRange.
                    ClearSheetRange(aSheet, 0, _ServeCo - 1, heSpread.RowCount, 1, True)
                    .SetSheetView2(aSheet)
                End With
                ' FindLastFilledRow receives the form's Sheet and the 1-based _ServeCo.
                ' String-table entry 295317 is written only when it reports a row above 0.
                Dim _RowNum As Integer = FindLastFilledRow(GrdFrm.Sheet, _ServeCo)
                If _RowNum > 0 Then
                    Dim row As Integer
                    For row = 1 To heSpread.RowCount
                        ' Only the first row-header column (index 0) is inspected. Trim turns a
                        ' Nothing label into "", so such a row counts as blank and gets no entry.
                        If Trim(heSpread.GetRowLabel(row - 1, 0)).Length > 0 Then
                            heSpread.SetValue(row - 1, _ServeCo - 1, StringTable.ReadString(295317))
                        End If
                    Next row
                End If
                heSpread = Nothing
            End If
        Catch Exception As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Converts the 1-based row and column to the sheet's 0-based indices, so (1, 1) reads the
    ''' top-left cell. The raw object is returned without any classification.
    ''' </summary>
    Public Function GetCellValue(ByVal aSheet As FarPoint.Win.Spread.SheetView, ByVal aRow As Integer, ByVal column As Integer) As Object
        GetCellValue = aSheet.GetValue(aRow - 1, column - 1)
    End Function

    ''' <summary>
    ''' Points the record at aRow and resolves it. Because DataRec is ByRef, the caller's record
    ''' keeps the new Row and the IsMissing flag set during resolution.
    ''' </summary>
    Public Function GetRowValue(ByVal aRow As Integer, ByRef DataRec As Values.ValueType) As Object
        DataRec.Row = aRow
        GetRowValue = GetSheetValue(DataRec)
    End Function

    ''' <summary>
    ''' Always reads from the form returned by AppHost.ActiveDataFactory.GetActiveForm, so the
    ''' result depends on which form is active at call time. DataRec.Row and DataRec.VarNo pick the
    ''' cell.
    ''' </summary>
    Public Function GetSheetValue(ByRef DataRec As Values.ValueType) As Object
        Dim GrdFrm As ZENDEZO.GrdFrm = AppHost.ActiveDataFactory.GetActiveForm()
        Dim i_Spread As FarPoint.Win.Spread.SheetView
        With DataRec
            i_Spread = GrdFrm.Sheet
            GetSheetValue = ResolveCellValue(i_Spread, DataRec)
        End With
        ' The sheet reference was passed ByRef to ResolveCellValue and is stored back onto the
        ' form once resolution finishes.
        GrdFrm.Sheet = i_Spread
    End Function

    ''' <summary>
    ''' Sorts a raw cell object into Number, DateValue, Text or Missing and fills the matching
    ''' output. Numbers go through their string form into SpecialFunctions.ParseNumber, whose status
    ''' is not examined. Dates become OLE Automation serials; for example, a time of 06:00 adds the
    ''' fraction .25. Strings are trimmed by SeriesModule.TrimSurroundingChars and count as Missing
    ''' when nothing is left. Outputs not set by the chosen case keep whatever the caller passed in.
    ''' </summary>
    Public Sub ClassifyCellValue(ByVal aVariant As Object, ByRef aDouble As Double, ByRef aString As String, ByRef aFlag As ZENDEZO.Enums._CellType)
        Dim status As Integer
        If Not aVariant Is Nothing Then
            Select Case VarType(aVariant)
                ' Decimal, Boolean, Byte and other unlisted types fall through to Missing.
                Case VariantType.Short, VariantType.Integer, VariantType.Single, VariantType.Double, VariantType.Long
                    aFlag = Enums._CellType.Number
                    Dim sValue As String = aVariant
                    SpecialFunctions.ParseNumber(sValue, aDouble, status)
                Case VariantType.Date
                    aFlag = Enums._CellType.DateValue
                    aDouble = CDate(aVariant).ToOADate()
                Case VariantType.String
                    aString = SeriesModule.TrimSurroundingChars(aVariant)
                    If Len(aString) = 0 Then
                        aFlag = Enums._CellType.Missing
                    Else
                        aFlag = Enums._CellType.Text
                    End If
                Case Else
                    aFlag = Enums._CellType.Missing
            End Select
        Else
            aFlag = Enums._CellType.Missing
        End If
    End Sub
    ''' <summary>
    ''' The core of the read path. It classifies the cell at (DataRec.Row, DataRec.VarNo), shapes
    ''' the result by DataRec.InternalType, and then replaces any value matching one of the record's
    ''' missing codes with "". The returned Object varies in type: a Double, a numeric or plain
    ''' String, a formatted String, the marker, or "". Callers should read DataRec.IsMissing rather
    ''' than test the value. An InternalType outside the four handled cases returns the raw cell
    ''' object, subject only to the missing-code check.
    ''' </summary>
    Public Function ResolveCellValue(ByRef GrdSpr As FarPoint.Win.Spread.SheetView, ByRef DataRec As Values.ValueType) As Object
        Dim sString As String
        Dim znummer As Integer
        Dim Flag As Integer
        Dim aValue As Double
        Dim MissingItem As Integer
        Dim NumMissing As Integer
        Dim retval As Object
        Try
            retval = GetCellValue(GrdSpr, DataRec.Row, DataRec.VarNo)
            ClassifyCellValue(retval, aValue, sString, Flag)
            ' Cleared before each resolution so a flag from an earlier row cannot carry over.
            ' Later branches may set it again.
            DataRec.IsMissing = False
            Select Case DataRec.InternalType
                Case Enums._InternalType.Numeric
                    Select Case Flag
                        Case Enums._CellType.Number
                            retval = aValue
                            ' Range filter example: with an active maximum of 100, a cell of 120
                            ' becomes -1.7E+308. The limits are inclusive, so 100 itself passes.
                            ' The minimum check below works the same way against aValue.
                            If DataRec.ValueSelect.maxactive Then
                                If (aValue > DataRec.ValueSelect.maximum) Then
                                    retval = -1.7E+308
                                End If
                            End If
                            If DataRec.ValueSelect.minactive Then
                                If (aValue < DataRec.ValueSelect.minimum) Then
                                    retval = -1.7E+308
                                End If
                            End If
                            ' The test is on retval rather than aValue, so a breach of either
                            ' limit above flags the value as missing.
                            If retval = -1.7E+308 Then
                                DataRec.IsMissing = True
                            End If
                        Case Enums._CellType.Text
                            ' Numeric text stays a String here. Under Option Strict Off, the limit
                            ' comparisons and any later addition convert it to a number. When no
                            ' constant or transform applies, the string itself is returned.
                            If IsNumeric(sString) Then
                                retval = sString
                                If DataRec.ValueSelect.maxactive Then
                                    If retval > DataRec.ValueSelect.maximum Then
                                        retval = -1.7E+308
                                    End If
                                End If
                                If DataRec.ValueSelect.minactive Then
                                    If retval < DataRec.ValueSelect.minimum Then
                                        retval = -1.7E+308
                                    End If
                                End If
                            ElseIf InStr(sString, GlobalSettings.PrinterPort, CompareMethod.Binary) > 0 Then
                                retval = FormatParser.ParseCellInput(sString, True)
                                If DataRec.ValueSelect.maxactive Then
                                    If retval > DataRec.ValueSelect.maximum Then
                                        retval = -1.7E+308
                                    End If
                                End If
                                If DataRec.ValueSelect.minactive Then
                                    If retval < DataRec.ValueSelect.minimum Then
                                        retval = -1.7E+308
                                    End If
                                End If
                            Else
                                retval = -1.7E+308
                            End If
                            If retval = -1.7E+308 Then
                                DataRec.IsMissing = True
                            End If
                        Case Enums._CellType.DateValue
                            retval = aValue
                            If DataRec.ValueSelect.maxactive Then
                                If aValue > DataRec.ValueSelect.maximum Then
                                    retval = -1.7E+308
                                End If
                            End If
                            If DataRec.ValueSelect.minactive Then
                                If (aValue < DataRec.ValueSelect.minimum) Then
                                    retval = -1.7E+308
                                End If
                            End If
                            If retval = -1.7E+308 Then
                                DataRec.IsMissing = True
                            End If
                        ' Missing and any unrecognised flag produce the marker.
                        Case Else
                            retval = -1.7E+308
                            DataRec.IsMissing = True
                    End Select
                    ' Post-processing runs only for surviving values. A nonzero addconstant is
                    ' added first, then a nonzero powertrans goes to ApplyInversePowerTransform.
                    ' For example, a cell of 5 with addconstant 2 sends 7 to the transform. Either
                    ' setting equal to -1.7E+308 counts as unset, and a transform that returns the
                    ' marker flags the value as missing.
                    If DataRec.IsMissing = False Then
                        If DataRec.addconstant <> 0 And DataRec.addconstant <> -1.7E+308 Then
                            retval = retval + DataRec.addconstant
                        End If

                        If DataRec.powertrans <> 0 And DataRec.powertrans <> -1.7E+308 Then
                            retval = ApplyInversePowerTransform(DataRec.powertrans, retval)
                            If retval = -1.7E+308 Then
                                DataRec.IsMissing = True
                            End If
                        End If
                    End If
                ' Numbers and dates are handled as in the Numeric case, but text is kept instead
                ' of being rejected.
                Case Enums._InternalType.TextOrNumeric
                    Select Case Flag
                        Case Enums._CellType.Number
                            retval = aValue
                            If DataRec.ValueSelect.maxactive Then
                                If aValue > DataRec.ValueSelect.maximum Then
                                    retval = -1.7E+308
                                End If
                            End If
                            If DataRec.ValueSelect.minactive Then
                                If aValue < DataRec.ValueSelect.minimum Then
                                    retval = -1.7E+308
                                End If
                            End If
                            If retval = -1.7E+308 Then
                                DataRec.IsMissing = True
                            End If
                        Case Enums._CellType.Text
                            znummer = Len(sString)
                            If znummer > 0 Then
                                If Len(sString) = 0 Then
                                    retval = -1.7E+308
                                    DataRec.IsMissing = True
                                ElseIf InStr(sString, GlobalSettings.PrinterPort, CompareMethod.Binary) > 0 Then
                                    retval = FormatParser.ParseCellInput(sString, False)
                                    If retval Is Nothing Then
                                        retval = -1.7E+308
                                        DataRec.IsMissing = True
                                    End If
                                Else
                                    retval = sString
                                End If
                            Else
                                DataRec.IsMissing = True
                                retval = -1.7E+308
                            End If
                        Case Enums._CellType.DateValue
                            retval = aValue
                            If DataRec.ValueSelect.maxactive Then
                                If aValue > DataRec.ValueSelect.maximum Then
                                    retval = -1.7E+308
                                End If
                            End If
                            If DataRec.ValueSelect.minactive Then
                                If aValue < DataRec.ValueSelect.minimum Then
                                    retval = -1.7E+308
                                End If
                            End If
                            If retval = -1.7E+308 Then
                                DataRec.IsMissing = True
                            End If
                        Case Else
                            retval = -1.7E+308
                            DataRec.IsMissing = True
                    End Select
                    ' Applies the same constant and power steps as the Numeric case to whatever
                    ' retval holds. For plain text the late-bound arithmetic must convert the
                    ' string; if it cannot, the exception handler returns "" with IsMissing set.
                    If DataRec.IsMissing = False Then
                        If DataRec.addconstant <> 0 And DataRec.addconstant <> -1.7E+308 Then
                            retval = retval + DataRec.addconstant
                        End If

                        If DataRec.powertrans <> 0 And DataRec.powertrans <> -1.7E+308 Then
                            retval = ApplyInversePowerTransform(DataRec.powertrans, retval)
                            If retval = -1.7E+308 Then
                                DataRec.IsMissing = True
                            End If
                        End If
                    End If
                ' Text results never go through range limits, addconstant or powertrans; only
                ' formatting applies. Format with an empty pattern gives general formatting and is
                ' used when formatflag is 0 or the record is Secondary. Otherwise DataRec.Format
                ' is used.
                Case Enums._InternalType.Text
                    Select Case Flag
                        Case Enums._CellType.Number
                            ' A cell holding exactly -1.7E+308 is read as the missing marker and
                            ' becomes "".
                            If aValue <> -1.7E+308 Then
                                If DataRec.formatflag = 0 Or DataRec.DataType = Values.DataKind.Secondary Then
                                    retval = Format(aValue, "")
                                Else
                                    retval = Format(aValue, DataRec.Format)
                                End If
                            Else
                                retval = ""
                                DataRec.IsMissing = True
                            End If
                        Case Enums._CellType.Text
                            znummer = Len(sString)
                            If znummer > 0 Then
                                If Len(sString) = 0 Then
                                    retval = ""
                                    DataRec.IsMissing = True
                                Else
                                    retval = sString
                                End If
                            Else
                                DataRec.IsMissing = True
                                retval = ""
                            End If
                        ' retval still holds the Date object read from the cell, not the serial in
                        ' aValue. CStr therefore yields date text, and Format applies the record's
                        ' pattern to the date.
                        Case Enums._CellType.DateValue
                            If DataRec.formatflag = 0 Or DataRec.DataType = Values.DataKind.Secondary Then
                                retval = CStr(retval)
                            Else
                                retval = Format(retval, DataRec.Format)
                            End If
                        Case Else
                            retval = ""
                            DataRec.IsMissing = True
                    End Select
                ' Results here are Doubles in OLE Automation form or numeric strings. No constant
                ' or power transform is applied.
                Case Enums._InternalType.Date
                    Select Case Flag
                        Case Enums._CellType.Number
                            retval = aValue
                            If DataRec.ValueSelect.maxactive Then
                                If aValue > DataRec.ValueSelect.maximum Then
                                    retval = -1.7E+308
                                End If
                            End If
                            If DataRec.ValueSelect.minactive Then
                                If aValue < DataRec.ValueSelect.minimum Then
                                    retval = -1.7E+308
                                End If
                            End If
                            If retval = -1.7E+308 Then
                                DataRec.IsMissing = True
                            End If
                        Case Enums._CellType.Text
                            If IsNumeric(sString) Then
                                retval = sString
                                If DataRec.ValueSelect.maxactive Then
                                    If retval > DataRec.ValueSelect.maximum Then
                                        retval = -1.7E+308
                                    End If
                                End If
                                If DataRec.ValueSelect.minactive Then
                                    If retval < DataRec.ValueSelect.minimum Then
                                        retval = -1.7E+308
                                    End If
                                End If
                            ElseIf IsDateValue(sString) Then
                                ' Text accepted by IsDateValue is converted to its serial here and
                                ' skips the range limits that numbers and Date cells get.
                                retval = CDate(sString).ToOADate()
                            Else
                                retval = -1.7E+308
                            End If
                            If retval = -1.7E+308 Then
                                DataRec.IsMissing = True
                            End If
                        Case Enums._CellType.DateValue
                            retval = aValue
                            If DataRec.ValueSelect.maxactive Then
                                If aValue > DataRec.ValueSelect.maximum Then
                                    retval = -1.7E+308
                                End If
                            End If
                            If DataRec.ValueSelect.minactive Then
                                If aValue < DataRec.ValueSelect.minimum Then
                                    retval = -1.7E+308
                                End If
                            End If
                            If retval = -1.7E+308 Then
                                DataRec.IsMissing = True
                            End If
                        Case Else
                            retval = -1.7E+308
                            DataRec.IsMissing = True
                    End Select
            End Select
            ' The missing-code check runs for every internal type; a NumMissing of 0 skips it.
            ' Codes are indexed 1 to NumMissing. Secondary records compare trimmed text, so the
            ' code " 9" matches the cell "9 ". Other kinds defer to DuplicateChecker.ValuesEqual
            ' by DataType. The first match replaces the result with "" and ends the loop.
            For NumMissing = 1 To DataRec.NumMissing
                MissingItem = 0
                If DataRec.DataType = Values.DataKind.Secondary Then
                    If (Trim(DataRec.Missing(NumMissing)) = Trim(retval)) Then
                        MissingItem = -1
                    End If
                Else
                    If (DuplicateChecker.ValuesEqual(DataRec.DataType, DataRec.Missing(NumMissing), retval)) Then
                        MissingItem = -1
                    End If
                End If
                If MissingItem = -1 Then
                    retval = ""
                    DataRec.IsMissing = True
                    Exit For
                End If
            Next NumMissing

            ResolveCellValue = retval
        Catch exc As System.Exception
            ' Any failure, including a late-bound conversion or a parser exception, yields "" with
            ' IsMissing set instead of propagating.
            retval = ""
            DataRec.IsMissing = True
            ResolveCellValue = retval
        End Try
    End Function
    ''' <summary>
    ''' The Object from GetSheetValue is converted to Double implicitly under Option Strict Off.
    ''' Numeric strings convert and the marker stays -1.7E+308. A "" result from a missing-code
    ''' match or the error path raises InvalidCastException during this conversion.
    ''' </summary>
    Public Function GetCellDouble(ByRef DataRec As Values.ValueType) As Double
        GetCellDouble = GetSheetValue(DataRec)
    End Function
    ''' <summary>
    ''' A missing number comes back as the text "-1.7E+308" rather than "", so IsMissing is the
    ''' dependable test.
    ''' </summary>
    Public Function GetCellString(ByRef DataRec As Values.ValueType) As String
        GetCellString = GetSheetValue(DataRec)
    End Function
    ''' <summary>
    ''' Reads the active form's sheet directly and repeats ClassifyCellValue's sorting inline with
    ''' plain codes: 1 number, 2 non-empty string, 3 date, 0 missing. Whatever DataRec.InternalType
    ''' says, it then applies the rules of ResolveCellValue's Date case. It skips addconstant and
    ''' powertrans and never calls Format. IsMissing is reset and set the same way.
    ''' </summary>
    Public Function GetCellFormattedValue(ByRef DataRec As Values.ValueType) As Object
        Dim sString As String
        Dim Flag As Integer
        Dim aValue As Double
        Dim status As Integer
        Dim MissingItem As Integer
        Dim NumMissing As Integer
        Dim retval As Object
        Try
            retval = GetCellValue(AppHost.ActiveDataFactory.GetActiveForm().Sheet, DataRec.Row, DataRec.VarNo)
            If Not retval Is Nothing Then
                '----- Retrieve a value from the Viewspread or ' the text
                Select Case VarType(retval)
                    Case VariantType.Short, VariantType.Integer, VariantType.Single, VariantType.Double, VariantType.Long
                        Flag = 1
                        Dim sValue As String = retval
                        SpecialFunctions.ParseNumber(sValue, aValue, status)
                    Case VariantType.Date
                        Flag = 3
                        aValue = CDate(retval).ToOADate()
                    Case VariantType.String
                        sString = SeriesModule.TrimSurroundingChars(retval)
                        If Len(sString) = 0 Then
                            Flag = 0
                        Else
                            Flag = 2
                        End If
                    Case Else
                        Flag = 0
                End Select
            Else
                Flag = 0
            End If
            DataRec.IsMissing = False
            Select Case Flag
                Case 1 '----- Numeric
                    retval = aValue
                    If DataRec.ValueSelect.maxactive Then
                        If aValue > DataRec.ValueSelect.maximum Then
                            retval = -1.7E+308
                        End If
                    End If
                    If DataRec.ValueSelect.minactive Then
                        If aValue < DataRec.ValueSelect.minimum Then
                            retval = -1.7E+308
                        End If
                    End If
                    If retval = -1.7E+308 Then
                        DataRec.IsMissing = True
                    End If
                Case 2 '----- String
                    ' Numeric text stays a String and is range-compared through late binding. Date
                    ' text becomes its OLE Automation serial without range limits. Anything else
                    ' becomes the marker.
                    If IsNumeric(sString) Then
                        retval = sString
                        If DataRec.ValueSelect.maxactive Then
                            If retval > DataRec.ValueSelect.maximum Then
                                retval = -1.7E+308
                            End If
                        End If
                        If DataRec.ValueSelect.minactive Then
                            If retval < DataRec.ValueSelect.minimum Then
                                retval = -1.7E+308
                            End If
                        End If
                    ElseIf IsDateValue(sString) Then
                        retval = CDate(sString).ToOADate()
                    Else
                        retval = -1.7E+308
                    End If
                    If retval = -1.7E+308 Then
                        DataRec.IsMissing = True
                    End If
                Case 3 '----- Date
                    retval = aValue
                    If DataRec.ValueSelect.maxactive Then
                        If aValue > DataRec.ValueSelect.maximum Then
                            retval = -1.7E+308
                        End If
                    End If
                    If DataRec.ValueSelect.minactive Then
                        If aValue < DataRec.ValueSelect.minimum Then
                            retval = -1.7E+308
                        End If
                    End If
                    If retval = -1.7E+308 Then
                        DataRec.IsMissing = True
                    End If
                Case Else
                    retval = -1.7E+308
                    DataRec.IsMissing = True
            End Select
            ' This loop matches the missing-code loop in ResolveCellValue; a change to the
            ' matching rule needs to be made in both so the two reads agree.
            For NumMissing = 1 To DataRec.NumMissing
                MissingItem = 0
                If DataRec.DataType = Values.DataKind.Secondary Then
                    If (Trim(DataRec.Missing(NumMissing)) = Trim(retval)) Then
                        MissingItem = -1
                    End If
                Else
                    If (DuplicateChecker.ValuesEqual(DataRec.DataType, DataRec.Missing(NumMissing), retval)) Then
                        MissingItem = -1
                    End If
                End If
                If MissingItem = -1 Then
                    retval = ""
                    DataRec.IsMissing = True
                    Exit For
                End If
            Next NumMissing
            GetCellFormattedValue = retval
        Catch exc As System.Exception
            ' Errors return "" flagged as missing, the same as ResolveCellValue.
            retval = ""
            DataRec.IsMissing = True
            GetCellFormattedValue = retval
        End Try
    End Function
End Module
End Namespace
