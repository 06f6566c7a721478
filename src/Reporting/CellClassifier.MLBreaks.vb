Namespace Reporting
Partial Module CellClassifier

    ''' <summary>
    ''' Finds the break cells of up to MaxBreaks break variables. factors(1..MaxBreaks).Varin hold
    ''' the column numbers; those above 0 are moved to the front, so afterwards factors(1..NumVars)
    ''' describe the break variables. Each distinct combination of their values in the rows read
    ''' is one break cell, in value order with factor 1 varying slowest: breakTable(i, k) holds
    ''' the value of break variable i in cell k, and NumBreaks the number of cells.
    ''' includeMissing keeps rows with an empty break value (as the level ""); allCells makes
    ''' every combination of the levels a cell, not only those found in the data; maxCount
    ''' returns the number of rows of the largest cell; useFilter reads only the rows that
    ''' FilterEvaluator.CanShowRow lets through.
    ''' </summary>
    Public Sub MLBreaks(ByRef breakParms As Reporting2.BreakParmType, ByRef factors() As Factors.FactorType, ByRef breakTable(,) As Object,
                        ByVal includeMissing As Boolean, ByVal allCells As Boolean, ByRef maxCount As Integer, ByVal useFilter As Boolean)
        Dim numVars, i, k, r, rowCount, used As Integer
        Dim varNo As Integer

        numVars = 0
        For i = 1 To Math.Min(breakParms.MaxBreaks, UBound(factors))
            varNo = CInt(Val(CStr(factors(i).Varin)))
            If varNo > 0 Then
                numVars = numVars + 1
                factors(numVars).Varin = varNo
                factors(numVars).Var.VarNo = varNo
                ProcDataHelpers.ReadDataType(factors(numVars).Var)
                SetFactorDefaults(factors(numVars))
                factors(numVars).VarName = ProcDataHelpers.FormatValueLabel(breakParms.VariableNames, 0.0, 0, varNo)
            End If
        Next i
        breakParms.NumVars = numVars
        breakParms.NumBreakVars = numVars
        breakParms.NumBreaks = 0
        maxCount = 0
        If numVars = 0 Then
            ReDim breakTable(1, 1)
            Exit Sub
        End If

        ' Reads the break values of every row taken part.
        rowCount = ProcDataHelpers.GetNonEmptyRowCount()
        Dim rowValues(numVars, rowCount) As Object
        Dim cellValue As Object
        Dim missing As Boolean
        used = 0
        For r = 1 To rowCount
            If useFilter Then
                If Not FilterEvaluator.CanShowRow(r, True) Then Continue For
            End If
            missing = False
            For i = 1 To numVars
                factors(i).Var.Row = r
                cellValue = ProcDataHelpers.GetSheetValue(factors(i).Var)
                If factors(i).Var.IsMissing OrElse IsNothing(cellValue) Then
                    missing = True
                    cellValue = ""
                End If
                rowValues(i, used + 1) = cellValue
            Next i
            If missing And Not includeMissing Then Continue For
            used = used + 1
        Next r
        If used = 0 Then
            ReDim breakTable(numVars, 1)
            Exit Sub
        End If

        ' The levels of each break variable, in its value order.
        Dim levels(numVars)() As Object
        Dim levelCount(numVars) As Integer
        For i = 1 To numVars
            Dim items(used) As Object
            For r = 1 To used
                items(r) = rowValues(i, r)
            Next r
            levelCount(i) = used
            SortVariableValues(factors(i).Var.VarNo, levelCount(i), items)
            levels(i) = items
            factors(i).NumLevels = levelCount(i)
        Next i

        ' Each row's cell as a mixed-radix number of its level positions (0-based).
        Dim counts As New Dictionary(Of Long, Integer)
        Dim code As Long
        Dim position As Integer
        For r = 1 To used
            code = 0
            For i = 1 To numVars
                position = 0
                For k = 1 To levelCount(i)
                    If DuplicateChecker.ValuesEqual(factors(i).Var.DataType, rowValues(i, r), levels(i)(k)) Then
                        position = k
                        Exit For
                    End If
                Next k
                If position = 0 Then position = 1
                code = code * levelCount(i) + (position - 1)
            Next i
            If counts.ContainsKey(code) Then counts(code) = counts(code) + 1 Else counts.Add(code, 1)
        Next r

        Dim cells As New List(Of Long)
        If allCells Then
            Dim total As Long = 1
            For i = 1 To numVars
                total = total * levelCount(i)
            Next i
            For code = 0 To total - 1
                cells.Add(code)
            Next code
        Else
            cells.AddRange(counts.Keys)
            cells.Sort()
        End If

        breakParms.NumBreaks = cells.Count
        ReDim breakTable(numVars, cells.Count)
        Dim rest As Long
        For k = 1 To cells.Count
            rest = cells(k - 1)
            For i = numVars To 1 Step -1
                breakTable(i, k) = levels(i)(CInt(rest Mod levelCount(i)) + 1)
                rest = rest \ levelCount(i)
            Next i
            If counts.ContainsKey(cells(k - 1)) Then maxCount = Math.Max(maxCount, counts(cells(k - 1)))
        Next k
    End Sub

    ''' <summary>
    ''' The break cells of a comparison of two named groups: firstGroup and secondGroup are the
    ''' two values of the group variable that the dialog names. When both are given they are the
    ''' two cells; when either is empty the cells found in the data stay, and the empty name takes
    ''' the value of the first or second cell.
    ''' </summary>
    Public Sub MLBreaks(ByRef firstGroup As String, ByRef secondGroup As String, ByRef breakParms As Reporting2.BreakParmType,
                        ByRef factors() As Factors.FactorType, ByRef breakTable(,) As Object,
                        ByVal includeMissing As Boolean, ByVal allCells As Boolean, ByRef maxCount As Integer)
        MLBreaks(breakParms, factors, breakTable, includeMissing, allCells, maxCount, True)
        If firstGroup <> "" And secondGroup <> "" Then
            breakParms.NumBreaks = 2
            ReDim breakTable(Math.Max(breakParms.NumVars, 1), 2)
            breakTable(1, 1) = firstGroup
            breakTable(1, 2) = secondGroup
        Else
            If firstGroup = "" And breakParms.NumBreaks >= 1 Then firstGroup = CStr(breakTable(1, 1))
            If secondGroup = "" And breakParms.NumBreaks >= 2 Then secondGroup = CStr(breakTable(1, 2))
            If UBound(breakTable, 2) < 2 Then ReDim Preserve breakTable(UBound(breakTable, 1), 2)
        End If
    End Sub

    ''' <summary>
    ''' The break cell (1..NumBreaks) whose values the row holds, or 0 when the row matches none.
    ''' </summary>
    Public Function ClassifyRowGroup(ByVal row As Integer, ByRef breakParms As Reporting2.BreakParmType, ByRef factors() As Factors.FactorType, ByRef breakTable(,) As Object) As Integer
        Dim i, k As Integer
        Dim matched As Boolean
        If breakParms.NumVars <= 0 Or breakParms.NumBreaks <= 0 Then Return 0
        Dim rowValues(breakParms.NumVars) As Object
        For i = 1 To breakParms.NumVars
            factors(i).Var.Row = row
            rowValues(i) = ProcDataHelpers.GetSheetValue(factors(i).Var)
            If factors(i).Var.IsMissing OrElse IsNothing(rowValues(i)) Then rowValues(i) = ""
        Next i
        For k = 1 To breakParms.NumBreaks
            matched = True
            For i = 1 To breakParms.NumVars
                If Not DuplicateChecker.ValuesEqual(factors(i).Var.DataType, rowValues(i), breakTable(i, k)) Then
                    matched = False
                    Exit For
                End If
            Next i
            If matched Then Return k
        Next k
        Return 0
    End Function

    ''' <summary>
    ''' The label of break cell breakCode: the value of each break variable, formatted as the
    ''' valueLabels mode asks (0 value, 1 value label, 2 both). With withNames and a nonzero
    ''' variableNames mode, each value follows its variable's name in that mode.
    ''' </summary>
    Public Function FormatFactorLabel(ByVal breakCode As Integer, ByRef breakParms As Reporting2.BreakParmType, ByRef factors() As Factors.FactorType, ByRef breakTable(,) As Object,
                                      ByVal variableNames As Integer, ByVal valueLabels As Integer, ByVal withNames As Boolean) As String
        Dim i As Integer
        Dim label As String = ""
        If breakCode < 1 Or breakCode > breakParms.NumBreaks Then Return ""
        For i = 1 To breakParms.NumVars
            If i > 1 Then label = label & Values.PrimaryText & StringTable.ReadString(50523)
            If withNames And variableNames <> 0 Then
                label = label & Trim(ProcDataHelpers.GetVarDisplayName(factors(i), variableNames, 0)) & StringTable.ReadString(950758)
            End If
            label = label & CStr(FactorEvaluator.BuildFactorText(breakTable(i, breakCode), factors(i), valueLabels, 0))
        Next i
        Return label
    End Function

    ''' <summary>
    ''' False when the data window groups its rows and the row is not in the group being
    ''' reported; True otherwise.
    ''' </summary>
    Public Function IsRowIncluded(ByVal row As Integer) As Boolean
        With AppHost.Forms.GetActiveForm()._groupBy
            If Not .SetupComplete OrElse .Active <= 0 OrElse .GroupIndex <= 0 Then Return True
            Return ClassifyRowGroup(row, .Bp, .Break, .BreakValues) = .GroupIndex
        End With
    End Function

End Module
End Namespace
