' Moves values between spreadsheet cells and per-row working arrays for report procedures. The
' loaders set each mapped variable's Row, pull the cell through GetSheetValue and count the
' entries that come back flagged missing. ComputeRatios builds on the same loading to produce a
' ratio, its numerator and its time-adjusted denominator for one row, and screens that ratio
' against fixed and quartile-based bounds. WriteCellValue is the single write path: the thin
' wrappers aim it at the active form's data sheet, and HandleSheetAction aims it at the variable
' sheet before running per-setting follow-up work.
Imports FarPoint.Win.Spread
Imports ZENDEZO

Namespace Reporting
Partial Module ProcDataHelpers
    ''' <summary>
    ''' Loads entries 1 to count of the map for one row and sets NMissing to the number of loaded
    ''' entries that report missing. An entry whose VarId is 2 is not read from the sheet: it puts
    ''' the constant 1 into VarValue(0) and is never counted missing. Other entries with VarNo of 0
    ''' or less are skipped and add nothing to the count.
    ''' </summary>
    Public Sub LoadRowValues(ByVal row As Integer, ByVal count As Integer, ByRef MapFromIDToAr() As Values.ValueType, ByRef VarValue() As Object, ByRef NMissing As Integer)
        NMissing = 0
        For i As Integer = 1 To count

            ' Row has to be set before GetSheetValue, which reads the cell from the entry's own
            ' Row.
            MapFromIDToAr(i).Row = row
            If (MapFromIDToAr(i).VarId = 2) Then
                VarValue(0) = 1
                MapFromIDToAr(i).IsMissing = False
            ElseIf (MapFromIDToAr(i).VarNo > 0) Then
                VarValue(MapFromIDToAr(i).VarNo) = GetSheetValue(MapFromIDToAr(i))
                If (MapFromIDToAr(i).IsMissing) Then
                    NMissing += 1
                End If
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Like LoadRowValues but with no constant entry: an entry without a sheet column writes a
    ''' blank into VarValue(0) and flags entry 0 as missing, so slot 0 serves as the blank
    ''' placeholder. The count is taken from each entry's own IsMissing flag after the read.
    ''' </summary>
    Public Sub LoadRowValuesOrBlank(ByVal row As Integer, ByVal count As Integer, ByRef MapFromIDToAr() As Values.ValueType, ByRef VarValue() As Object, ByRef NMissing As Integer)
        NMissing = 0
        For i As Integer = 1 To count

            MapFromIDToAr(i).Row = row
            If (MapFromIDToAr(i).VarNo > 0) Then
                VarValue(MapFromIDToAr(i).VarNo) = GetSheetValue(MapFromIDToAr(i))
            Else
                VarValue(0) = ""
                MapFromIDToAr(0).IsMissing = True
            End If
            If (MapFromIDToAr(i).IsMissing) Then
                NMissing += 1
            End If
        Next i

    End Sub


    ''' <summary>
    ''' Copies one row of a 2-D array into values(1..count) and counts its missing cells. A numeric
    ''' cell equal to -1.7E+308 counts as missing, and so does a non-numeric cell that compares
    ''' equal to an empty string. Flags are only ever set to True here, so the caller must clear
    ''' isMissing before reusing it for another row.
    ''' </summary>
    Public Sub MarkMissingCells(ByVal row As Integer, ByVal count As Integer, ByVal data As Object(,), ByRef isMissing As Boolean(), ByRef values As Object(), ByRef missingCount As Integer)

        missingCount = 0
        For col As Integer = 1 To count

            values(col) = data(row, col)
            If (IsNumeric(data(row, col))) Then
                If (data(row, col) = -1.7E+308) Then
                    isMissing(col) = True
                    missingCount = missingCount + 1
                End If
            Else
                If (data(row, col) = "") Then
                    isMissing(col) = True
                    missingCount = missingCount + 1
                End If
            End If
        Next col

    End Sub

    ''' <summary>
    ''' Reads every factor's variable for the row. Unlike the value loaders it does not check VarNo,
    ''' so each factor must map to a valid slot in VarValue.
    ''' </summary>
    Public Sub LoadFactorValues(ByVal row As Integer, ByVal count As Integer, ByRef MapFactorToAr() As Factors.FactorType, ByRef VarValue() As Object, ByRef NMissing As Integer)
        NMissing = 0
        For i As Integer = 1 To count

            MapFactorToAr(i).Var.Row = row
            VarValue(MapFactorToAr(i).Var.VarNo) = GetSheetValue(MapFactorToAr(i).Var)
            If (MapFactorToAr(i).Var.IsMissing) Then
                NMissing += 1
            End If
        Next i

    End Sub


    ''' <summary>
    ''' Computes one row's ratio according to ratioType, stores ratio, numerator and denominator in
    ''' varValue(nVars + 1), (nVars + 2) and (nVars + 3), and decides whether the row is excluded.
    ''' An excluded row, or one whose numerator or sale value is not positive, gets a blank in slot
    ''' 0, has entry 0 flagged missing and adds one to nMissing. removedCount counts excluded rows
    ''' across calls, so the caller must keep it, and removedValues must have room at removedCount +
    ''' 1.
    ''' </summary>
    Public Sub ComputeRatios(ByVal row As Integer, ByVal varCount As Integer, ByRef mapFromIDToAr() As Values.ValueType, ByRef varValue() As Object, ByRef nVars As Integer, ByRef nMissing As Integer, ByRef timeAdjustRate As Double, ByRef baseDate As Double, ByRef timeAdjustFlag As Integer, ByRef dateVar As Values.ValueType, ByRef boundaryMethod As Integer, ByRef ratioBoundary As Factors.RatioBoundaryType, ByRef centers() As Double, ByRef lowerQuartiles() As Double, ByVal upperQuartiles() As Double, ByRef ranges() As Double, ByRef removedCount As Integer, ByRef removedValues() As Factors.RemovedValueType, ByRef groupCount As Integer, ByRef groupValues() As Object, ByRef rangeMultiplier As Double, ByRef ratioType As Enums._RatioType, ByRef criteria As Factors.CriteriaEntry, ByRef hasGroupVar As Boolean)
        nMissing = 0
        Dim numerator As Double
        Dim primaryVars() As Values.ValueType
        Dim startIndex As Integer
        ' Entry 1 of the map is the grouping variable, so it is loaded only when grouping is on;
        ' otherwise loading starts at entry 2.
        If (hasGroupVar) Then
            startIndex = 1
        Else
            startIndex = 2
        End If
        Dim dateValue As Double
        Dim k As Integer
        Dim lowerLimit As Double
        Dim removalCount As Integer
        Dim months As Double
        Dim denominator As Double
        Dim saleValue As Double
        Dim secondaryVars() As Values.ValueType
        Dim upperLimit As Double
        Select Case (ratioType)
            Case Enums._RatioType.OneAppOneSale
                ' One value and one sale per row: entry 2 supplies the numerator and entry 3 the
                ' sale value.
                For k = startIndex To varCount

                    mapFromIDToAr(k).Row = row
                    If (mapFromIDToAr(k).VarNo > 0) Then
                        varValue(mapFromIDToAr(k).VarNo) = GetSheetValue(mapFromIDToAr(k))
                    Else
                        varValue(0) = ""
                        mapFromIDToAr(0).IsMissing = True
                    End If
                    If (mapFromIDToAr(k).IsMissing) Then
                        nMissing = nMissing + 1
                    End If
                Next
                numerator = SpecialFunctions.ToDoubleOrDefault(varValue(mapFromIDToAr(2).VarNo))
                saleValue = SpecialFunctions.ToDoubleOrDefault(varValue(mapFromIDToAr(3).VarNo))
            Case Enums._RatioType.SumAppSumSale
                ' Summed ratio type: only the group variable comes from the map; numerator and
                ' sale value are sums over the criteria's primary and secondary factor lists.
                If (hasGroupVar) Then
                    mapFromIDToAr(1).Row = row
                    If (mapFromIDToAr(1).VarNo > 0) Then
                        varValue(mapFromIDToAr(1).VarNo) = GetSheetValue(mapFromIDToAr(1))
                    Else
                        varValue(0) = ""
                        mapFromIDToAr(0).IsMissing = True
                    End If
                    If (mapFromIDToAr(1).IsMissing) Then
                        nMissing = nMissing + 1
                    End If
                End If
                numerator = 0.0
                ReDim primaryVars(criteria.Ordinal)

                ' Adds each primary factor's value that is numeric and greater than zero. Blank,
                ' zero or negative values are skipped without adding to nMissing, so numerator 0
                ' after the loop means nothing usable was found.
                For k = 1 To criteria.Ordinal
                    primaryVars(k).VarNo = criteria.PrimaryFactors(k).Var.VarNo
                    primaryVars(k).Row = row
                    If (primaryVars(k).VarNo > 0) Then
                        varValue(primaryVars(k).VarNo) = GetSheetValue(primaryVars(k))
                        If (IsNumeric(varValue(primaryVars(k).VarNo)) AndAlso varValue(primaryVars(k).VarNo) > 0) Then
                            numerator = numerator + varValue(primaryVars(k).VarNo)
                        End If
                    End If
                Next k
                saleValue = 0.0
                ReDim secondaryVars(criteria.GroupNumber)

                ' Same summation for the secondary factors, giving the sale value; for example,
                ' values 100, blank and 50 give 150.
                For k = 1 To criteria.GroupNumber
                    secondaryVars(k).VarNo = criteria.SecondaryFactors(k).Var.VarNo
                    secondaryVars(k).Row = row
                    If (secondaryVars(k).VarNo > 0) Then
                        varValue(secondaryVars(k).VarNo) = GetSheetValue(secondaryVars(k))
                        If (IsNumeric(varValue(secondaryVars(k).VarNo)) AndAlso varValue(secondaryVars(k).VarNo) > 0) Then
                            saleValue = saleValue + varValue(secondaryVars(k).VarNo)
                        End If
                    End If
                Next k
            Case Else
                ' Any other ratio type uses entry 2 alone as the numerator over a sale value of 1,
                ' so the ratio equals the value divided only by any time adjustment.
                For k = startIndex To 2

                    mapFromIDToAr(k).Row = row
                    If (mapFromIDToAr(k).VarNo > 0) Then
                        varValue(mapFromIDToAr(k).VarNo) = GetSheetValue(mapFromIDToAr(k))
                    Else
                        varValue(0) = ""
                        mapFromIDToAr(0).IsMissing = True
                    End If
                    If (mapFromIDToAr(k).IsMissing) Then
                        nMissing = nMissing + 1
                    End If
                Next
                numerator = SpecialFunctions.ToDoubleOrDefault(varValue(mapFromIDToAr(2).VarNo))
                saleValue = 1.0
        End Select
        If (IsNumeric(numerator) And IsNumeric(saleValue)) Then
            If (numerator > 0.0 And saleValue > 0.0) Then
                denominator = saleValue
                ' Time adjustment scales the denominator by months elapsed since baseDate.
                ' Example: dateValue - baseDate = 60.875 gives months = 2; with timeAdjustRate
                ' 0.01 the denominator becomes saleValue * 0.98, which raises the ratio. A missing
                ' date, a zero date, the value -1.7E+308 or a zero rate leaves the denominator
                ' unchanged.
                If (timeAdjustFlag = 1) Then
                    dateVar.Row = row
                    dateValue = GetSheetValue(dateVar)
                    If (Not (dateVar.IsMissing) AndAlso (timeAdjustRate <> 0.0 And dateValue <> 0 And dateValue <> -1.7E+308)) Then
                        months = (dateValue - baseDate) / 30.4375
                        denominator = denominator * (1.0 - months * timeAdjustRate)
                    End If
                End If
                varValue(nVars + 1) = numerator / denominator
                varValue(nVars + 2) = numerator
                varValue(nVars + 3) = denominator
                ' removalCount counts the checks this row fails. Every failing check writes into
                ' the same record at removedCount + 1, so one excluded row produces one record
                ' that can hold both a fixed-bound reason (Reason1) and a range-based reason
                ' (Reason2).
                removalCount = 0
                If (ratioBoundary.MinRatioFlag = 1) Then
                    If (varValue(nVars + 1) < ratioBoundary.MinRatio) Then
                        removalCount += 1
                        removedValues(removedCount + 1).RatioValue = varValue(nVars + 1)
                        If (hasGroupVar) Then
                            removedValues(removedCount + 1).Group = varValue(mapFromIDToAr(1).VarNo)
                        End If
                        removedValues(removedCount + 1).Reason1 = StringTable.ReadString(1441848) & ratioBoundary.MinRatio & StringTable.ReadString(1441853)
                        removedValues(removedCount + 1).Row = row
                    End If
                End If
                If (ratioBoundary.MaxRatioFlag = 1) Then
                    If (varValue(nVars + 1) > ratioBoundary.MaxRatio) Then
                        removalCount += 1
                        removedValues(removedCount + 1).RatioValue = varValue(nVars + 1)
                        If (hasGroupVar) Then
                            removedValues(removedCount + 1).Group = varValue(mapFromIDToAr(1).VarNo)
                        End If
                        removedValues(removedCount + 1).Reason1 = StringTable.ReadString(1441900) & ratioBoundary.MaxRatio & StringTable.ReadString(1441905)
                        removedValues(removedCount + 1).Row = row
                    End If
                End If
                ' Method 2 derives limits from the quartiles: lower quartile minus rangeMultiplier
                ' times range, upper quartile plus it. Example: lower quartile 0.8, upper quartile
                ' 1.0, range 0.2 and multiplier 1.5 give limits 0.5 and 1.3, so a ratio of 1.4 is
                ' excluded. With grouping, the arrays are indexed by the position of the row's
                ' group in groupValues; index 0 holds the ungrouped figures.
                If (boundaryMethod = 2) Then
                    If (rangeMultiplier > 0.0) Then
                        If (hasGroupVar) Then
                            ' If several groups match, the last one wins; if none matches,
                            ' lowerLimit keeps its initial 0.
                            For k = 1 To groupCount
                                If (groupValues(k) = varValue(mapFromIDToAr(1).VarNo)) Then
                                    lowerLimit = lowerQuartiles(k) - rangeMultiplier * ranges(k)
                                End If
                            Next
                        Else
                            lowerLimit = lowerQuartiles(0) - rangeMultiplier * ranges(0)
                        End If
                    Else
                        ' A multiplier of zero or less turns the lower check into ratio below 0.
                        lowerLimit = 0.0
                    End If
                    If (varValue(nVars + 1) < lowerLimit) Then
                        removalCount += 1
                        removedValues(removedCount + 1).RatioValue = varValue(nVars + 1)
                        If (hasGroupVar) Then
                            removedValues(removedCount + 1).Group = varValue(mapFromIDToAr(1).VarNo)
                        End If
                        removedValues(removedCount + 1).Reason2 = StringTable.ReadString(1441848) & ListSamples.FormatNumberValue(lowerLimit, GlobalSettings.RowHeaders(4)) & StringTable.ReadString(1441952) & rangeMultiplier & StringTable.ReadString(1381663)
                        removedValues(removedCount + 1).Row = row
                    End If
                    If (rangeMultiplier > 0.0) Then
                        If (hasGroupVar) Then
                            For k = 1 To groupCount
                                If (groupValues(k) = varValue(mapFromIDToAr(1).VarNo)) Then
                                    upperLimit = upperQuartiles(k) + rangeMultiplier * ranges(k)
                                End If
                            Next
                        Else
                            upperLimit = upperQuartiles(0) + rangeMultiplier * ranges(0)
                        End If
                    Else
                        ' Without a multiplier the upper bound is 1000, and a computed upper bound
                        ' of exactly 0 is replaced by 1000 as well.
                        upperLimit = 1000.0
                    End If
                    If (upperLimit = 0.0) Then
                        upperLimit = 1000.0
                    End If
                    If (varValue(nVars + 1) > upperLimit) Then
                        removalCount += 1
                        removedValues(removedCount + 1).RatioValue = varValue(nVars + 1)
                        If (hasGroupVar) Then
                            removedValues(removedCount + 1).Group = varValue(mapFromIDToAr(1).VarNo)
                        End If
                        removedValues(removedCount + 1).Reason2 = StringTable.ReadString(1441900) & ListSamples.FormatNumberValue(upperLimit, GlobalSettings.RowHeaders(4)) & StringTable.ReadString(1441967) & rangeMultiplier & StringTable.ReadString(1381663)
                        removedValues(removedCount + 1).Row = row
                    End If
                End If
                ' removedCount advances only once per excluded row, however many checks failed, so
                ' the next excluded row gets a fresh record.
                If (removalCount > 0) Then
                    removedCount += 1
                    varValue(0) = ""
                    mapFromIDToAr(0).IsMissing = True
                    nMissing = nMissing + 1
                End If
            Else
                varValue(0) = ""
                mapFromIDToAr(0).IsMissing = True
                nMissing = nMissing + 1
            End If
        Else
            varValue(0) = ""
            mapFromIDToAr(0).IsMissing = True
            nMissing = nMissing + 1
        End If
    End Sub


    ''' <summary>
    ''' Writes value to 1-based (row, col) on the given sheet, converting it to the column's data
    ''' type when the target is the active data sheet. Nothing clears the cell instead. Negative
    ''' coordinates are folded to positive by Math.Abs before the conversion to the sheet's 0-based
    ''' indexing.
    ''' </summary>
    Public Sub WriteCellValue(ByVal sheet As SheetView, ByVal row As Integer, ByVal col As Integer, ByVal value As Object)

        row = Math.Abs(row)
        col = Math.Abs(col)
        Try 'strings can not be assigned to single cell longer than 32767
            If Not (value Is Nothing) Then
                If sheet Is AppHost.ActiveDataFactory.GetActiveForm().GetDataSheet() Then
                    value = FormatParser.ConvertCellValue(value, ToDataType(col))
                End If
                sheet.SetValue(row - 1, col - 1, value)
            Else
                ClearSheetRange(sheet, row - 1, col - 1, 1, 1, True)
            End If
        Catch ex As Exception
            ' Only an over-length value is retried, cut to its first 32767 characters; any other
            ' failure is dropped, but the chart refresh below still runs.
            If Len(value) > 32767 Then
                value = Left(CStr(value), 32767)
                sheet.SetValue(row - 1, col - 1, value)
            End If
        End Try
        ' Refreshes the chart cell with the same 1-based coordinates used for the write.
        GlobalSettings.CurrentChartSettings.RefreshCell(row, col)
    End Sub

    ''' <summary>
    ''' Shortcut that writes to the active form's data sheet.
    ''' </summary>
    Public Sub WriteActiveSheetCell(ByRef value As Object, ByVal row As Integer, ByVal col As Integer)
        WriteCellValue(AppHost.ActiveDataFactory.GetActiveForm().GetDataSheet(), row, col, value)
    End Sub

    ''' <summary>
    ''' Applies a setting value for variable varNo on the variable sheet, where the setting's enum
    ''' value plus one gives the row and varNo gives the column. Values with varNo of 0 or less are
    ''' ignored. Settings Zero, Six and Two need extra work after the write; every other setting is
    ''' written directly.
    ''' </summary>
    Public Sub HandleSheetAction(ByVal value As Object, ByVal field As AppEnums.SettingKey, ByVal varNo As Integer)
        If (varNo > 0) Then
            If (field = AppEnums.SettingKey.Zero) Then
                ' During normal editing setting Zero goes through UpdateVariableCell; while
                ' results are shown or a file is loading it is written straight to the cell.
                If Not (GlobalSettings.IsResultsVisible) And Not (AppHost.ActiveDataFactory.GetActiveForm().IsLoadingFile) Then
                    UpdateVariableCell(varNo, True, False, CStr(value), AppHost.ActiveDataFactory.GetActiveForm().GrdFrmLoadedFlag, True)
                Else
                    WriteCellValue(AppHost.ActiveDataFactory.GetActiveForm().GetVariableSheet(), field + 1, varNo, value)
                End If
            ElseIf (field = AppEnums.SettingKey.Six) Then
                ' Setting Six is written first and then parsed. During file loading only non-empty
                ' entries are parsed, and none of the reload, undo or modified flags are touched.
                WriteCellValue(AppHost.ActiveDataFactory.GetActiveForm().GetVariableSheet(), field + 1, varNo, value)
                If Not (GlobalSettings.IsResultsVisible) Then
                    If (AppHost.ActiveDataFactory.GetActiveForm().IsLoadingFile) Then
                        If (CStr(value) <> "") Then
                            InputParser.ParseEntry(varNo, CStr(value), Not (AppHost.ActiveDataFactory.GetActiveForm().IsUndoing) And Not (AppHost.ActiveDataFactory.GetActiveForm().IsLoadingFile), True)
                        End If
                    Else
                        ' A successful parse either marks a reload as needed (auto reload on and
                        ' the entry not blank) or, outside undo, updates the selection state.
                        ' Either way the column selection is marked modified, and an undo also
                        ' records UndoChanged.
                        If (InputParser.ParseEntry(varNo, CStr(value), Not (AppHost.ActiveDataFactory.GetActiveForm().IsUndoing) And Not (AppHost.ActiveDataFactory.GetActiveForm().IsLoadingFile), True)) Then
                            If (AppHost.ActiveDataFactory.GetActiveForm().ColumnInfo.AutoReload) Then
                                If (Trim(CStr(value)) <> "") Then
                                    If Not (AppHost.ActiveDataFactory.GetActiveForm().IsLoadingFile) Then
                                        AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.IsReloadRequired = True
                                    End If
                                End If
                            ElseIf Not (AppHost.ActiveDataFactory.GetActiveForm().IsUndoing) Then
                                InputParser.SetSelectionState(True)
                            End If
                        End If
                        If (AppHost.ActiveDataFactory.GetActiveForm().IsUndoing) Then
                            AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.UndoChanged = True
                        End If
                        AppHost.ActiveDataFactory.GetActiveForm()._columnSelection.IsModified = True
                    End If
                End If
            ElseIf (field = AppEnums.SettingKey.Two) Then
                Dim oldType As Values.DataKind
                ' The old data type is kept so the column's cell type is rebuilt only when the
                ' parsed type really changes.
                oldType = GlobalSettings.ProcedureRecords(varNo)
                value = ParseDataType(value)
                GlobalSettings.ProcedureRecords(varNo) = value
                ' The stored value is the parsed type, but the sheet shows its string form.
                value = DataTypeToString(value)
                WriteCellValue(AppHost.ActiveDataFactory.GetActiveForm().GetVariableSheet(), field + 1, varNo, value)
                If (GlobalSettings.ProcedureRecords(varNo) <> oldType) Then
                    ApplyColumnCellType(varNo, True)
                    ' An undo entry is added only for a direct edit, not during undo, redo or file
                    ' loading, so replaying history does not record itself again.
                    If (Not (AppHost.ActiveDataFactory.GetActiveForm().IsUndoing) And Not (AppHost.ActiveDataFactory.GetActiveForm().IsLoadingFile) And Not (AppHost.ActiveDataFactory.GetActiveForm().IsRedoing)) Then
                        AddFactorUndoEntry(varNo)
                    End If
                End If
            Else
                WriteCellValue(AppHost.ActiveDataFactory.GetActiveForm().GetVariableSheet(), field + 1, varNo, value)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Writes a Double to the active data sheet; the ByRef parameter is not changed.
    ''' </summary>
    Public Sub WriteDoubleCell(ByRef value As Double, ByVal row As Integer, ByVal col As Integer)
        WriteCellValue(AppHost.ActiveDataFactory.GetActiveForm().GetDataSheet(), row, col, value)
    End Sub

    ''' <summary>
    ''' Writes an Integer to the active data sheet; the ByRef parameter is not changed.
    ''' </summary>
    Public Sub WriteIntCell(ByRef value As Integer, ByVal row As Integer, ByVal col As Integer)
        WriteCellValue(AppHost.ActiveDataFactory.GetActiveForm().GetDataSheet(), row, col, value)
    End Sub


End Module
End Namespace
