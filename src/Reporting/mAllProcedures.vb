Namespace Reporting
Module DropShadowHelper
    ''' <summary>
    ''' Win32 class-style bit that asks the window manager to draw a drop shadow under the window;
    ''' it is OR-ed into ClassStyle so the other style bits already set are kept.
    ''' </summary>
    Private Const CS_DROPSHADOW As Integer = 131072
    ''' <summary>
    ''' Changes the CreateParams in place, so the style only takes effect when a window is created
    ''' from these parameters.
    ''' </summary>
    Public Sub ApplyDropShadow(ByRef cp As System.Windows.Forms.CreateParams)
        Dim osVersion As Version = System.Environment.OSVersion.Version
        ' Major versions above 5 get the style; on major 5 only minor versions above 0 do. For
        ' example, 5.1 gets the shadow, while 5.0 and every earlier major version are left
        ' unchanged.
        Select Case osVersion.Major
            Case Is > 5 ' On Vista or Later, set native style
                cp.ClassStyle = cp.ClassStyle Or CS_DROPSHADOW
            Case 5 ' XP or W2003
                If osVersion.Minor > 0 Then cp.ClassStyle = cp.ClassStyle Or CS_DROPSHADOW
        End Select
    End Sub
End Module
Partial Module CellClassifier
    ''' <summary>
    ''' Asks MLBreaks for the breaks of the single variable varIndex and copies them, 1-based, into
    ''' breakValues. Returns the number of breaks, or 0 when MLBreaks reports none, in which case
    ''' breakValues is left untouched.
    ''' </summary>
    Function GetBreakValues(ByRef varIndex As Integer, ByRef breakValues() As Object) As Integer
        Dim breakParms As Reporting2.BreakParmType
        Dim k As Integer
        Dim breakTable(,) As Object
        ' Only slot 1 is filled; slot 0 stays empty, following the 1-based convention used
        ' throughout this module.
        Dim factors(1) As Factors.FactorType
        breakParms.MaxBreaks = 1
        factors(1).Varin = varIndex
        MLBreaks(breakParms, factors, breakTable, False, False, 0, True)
        Select Case breakParms.NumBreaks
            Case Is <= 0
                GetBreakValues = 0
            Case Else
                GetBreakValues = breakParms.NumBreaks
                ' ReDim discards the caller's contents and leaves slot 0 unused. For example,
                ' NumBreaks=3 gives breakValues(1..3) = breakTable(1,1..3).
                ReDim breakValues(breakParms.NumBreaks)
                For k = 1 To breakParms.NumBreaks
                    breakValues(k) = breakTable(1, k)
                Next k
        End Select
    End Function
    ''' <summary>
    ''' Returns altValue only when flag is exactly 2; any other flag, including 0 or negatives,
    ''' gives defaultValue.
    ''' </summary>
    Function ChooseByFlag(ByVal flag As Integer, ByVal defaultValue As Integer, ByVal altValue As Integer) As Integer
        Select Case flag
            Case 2
                ChooseByFlag = altValue
            Case Else
                ChooseByFlag = defaultValue
        End Select
    End Function
    ''' <summary>
    ''' String overload with the same rule: flag 2 selects altValue, and everything else selects
    ''' defaultValue.
    ''' </summary>
    Function ChooseByFlag(ByVal flag As Integer, ByVal defaultValue As String, ByVal altValue As String) As String
        Select Case flag
            Case 2
                ChooseByFlag = altValue
            Case Else
                ChooseByFlag = defaultValue
        End Select
    End Function
    ''' <summary>
    ''' Marks which storage variables are active from the panels, then gives each active one a
    ''' contiguous block of columns FCol..LCol. If a block runs past GlobalSettings.FirstRowIndex,
    ''' ErrStr is set and the sub stops, leaving later variables unplaced.
    ''' </summary>
    Public Sub InitStorageVariables(ByRef storage As TslsDefinitions.StorageType, ByRef varNames() As String, ByRef panels() As Reporting2.PanelObjType)
        Dim col, startCol, panelIdx, sv As Integer
        ' Cleared first so a caller can test ErrStr for empty after the call to detect a layout
        ' failure.
        storage.ErrStr = ""
        ' Reallocating SV resets every entry, so only the variables switched on below count as
        ' active.
        ReDim storage.SV(storage.NumSV)
        storage.NumSVC = 0
        For sv = 1 To storage.NumSV
            'multiple y variables
            panelIdx = Val(Mid(storage.IDstr, (sv - 1) * 4 + 1, 4))
            If Len(panels(panelIdx).V(0)) > 0 Then
                If panels(panelIdx).V(0) = 1 Then
                    storage.SV(sv).Active = 1
                    storage.NumSVC = storage.NumSVC + 1
                    ' Names are offset by RtOffset, so variable sv takes name number RtOffset+sv.
                    storage.SV(sv).Name = varNames(storage.RtOffset + sv)
                End If
            End If
        Next sv
        ' With no active variable nothing is placed and startCol stays 0.
        If storage.NumSVC <= 0 Then
        ElseIf panels(storage.FirstCol).V(0) = 1 Then
            ' Mode 1 appends after the last used column. If that passes FirstRowIndex, the user is
            ' warned and startCol becomes 0, so no columns are assigned.
            startCol = ProcDataHelpers.GetEffectiveColumnCount() + 1
            If startCol > GlobalSettings.FirstRowIndex Then
                col = MsgBox(StringTable.ReadString(1436783), MsgBoxStyle.OkOnly)
                startCol = 0
            End If
        ElseIf panels(storage.FirstCol).V(0) = 2 Then
            'ReType in a column
            col = 0
            ' Mode 2 parses a column number from the DesCol panel. A result of 0 falls back to
            ' appending, with the same overflow check.
            startCol = SpecParser.ParseSingleIndex(col, panels(storage.DesCol).V(0))
            If startCol = 0 Then
                startCol = ProcDataHelpers.GetEffectiveColumnCount() + 1
                If startCol > GlobalSettings.FirstRowIndex Then
                    col = MsgBox(StringTable.ReadString(1436783), MsgBoxStyle.OkOnly)
                    startCol = 0
                End If
            End If
        Else
            ' Any other mode disables placement and zeroes NumSVC, though the Active flags set
            ' above remain.
            startCol = 0
            storage.NumSVC = 0
        End If
        If startCol > 0 Then
            col = startCol
            For sv = 1 To storage.NumSV
                If storage.SV(sv).Active > 0 Then
                    storage.SV(sv).NCols = storage.NCols(sv)
                    ' First check: the block must start within the limit.
                    If col > GlobalSettings.FirstRowIndex Then
                        storage.ErrStr = StringTable.ReadString(1436908)
                        Exit Sub
                    End If
                    storage.SV(sv).FCol = col
                    ' col moves to the block's last column. For example, start 5 with NCols 3
                    ' gives FCol 5 and LCol 7, and the next variable starts at 8.
                    col = col + storage.SV(sv).NCols - 1
                    ' Second check: the block must also end within the limit.
                    If col > GlobalSettings.FirstRowIndex Then
                        storage.ErrStr = StringTable.ReadString(1436908)
                        Exit Sub
                    End If
                    storage.SV(sv).LCol = col
                    col = col + 1
                End If
            Next sv
        End If
    End Sub
End Module
Partial Module CellClassifier
    ''' <summary>
    ''' Rewrites row rowIndex of table, columns 1..count, into the order MergeUniqueValues produces.
    ''' Does nothing when valueInfo has no value order.
    ''' </summary>
    Public Sub ApplyValueOrder(ByVal rowIndex As Integer, ByRef count As Integer, ByRef table(,) As Object, ByRef valueInfo As Values.ValueType)
        Dim mergedCount As Integer
        Dim rowValues() As Object
        Dim merged() As Object
        Dim c As Integer
        If IsNothing(valueInfo.ValOrder) Then Exit Sub
        ReDim merged(0)
        ' The row is copied out because MergeUniqueValues sorts its input array in place.
        ReDim rowValues(count)
        For c = 1 To count
            rowValues(c) = table(rowIndex, c)
        Next c
        MergeUniqueValues(count, rowValues, valueInfo.DataType, valueInfo.ValOrder, mergedCount, merged)
        ' Only the first mergedCount columns are overwritten; when duplicates were merged away,
        ' later columns keep their previous contents.
        For c = 1 To mergedCount
            table(rowIndex, c) = merged(c)
        Next c
    End Sub
End Module
Partial Module CellClassifier
    ''' <summary>
    ''' Ranks values into index. If a value order exists, it then sets index(u) to the position of
    ''' the u-th merged value within values.
    ''' </summary>
    Public Sub BuildOrderIndex(ByRef count As Integer, ByRef values() As Object, ByRef index() As Integer, ByRef valueInfo As Values.ValueType)
        Dim merged() As Object
        Dim mergedCount As Integer
        Dim v As Integer
        Dim u As Integer
        Dim sortKind As Integer
        sortKind = 0
        ArraySorter.RankObjectCore(sortKind, count, values, index, valueInfo.DataType)
        ' ParseValueOrder fills valueInfo.ValOrder; when it stays Nothing, index keeps the plain
        ' ranking from RankObjectCore.
        ProcDataHelpers.ParseValueOrder(valueInfo)
        If IsNothing(valueInfo.ValOrder) Then Exit Sub
        ReDim merged(0)
        ' MergeUniqueValues sorts values in place, so the positions stored below refer to the
        ' sorted array, which the caller also receives.
        MergeUniqueValues(count, values, valueInfo.DataType, valueInfo.ValOrder, mergedCount, merged)
        ' Each value is stored under the first merged entry equal to it, and a later equal value
        ' overwrites. For example, sorted A,A,B merged as B,A gives index(1)=3 and index(2)=2.
        ' Entries beyond mergedCount keep their earlier ranks.
        For v = 1 To count
            For u = 1 To mergedCount
                If DuplicateChecker.ValuesEqual(valueInfo.DataType, values(v), merged(u)) Then
                    index(u) = v
                    Exit For
                End If
            Next u
        Next v
    End Sub
End Module
Partial Module CellClassifier
    ''' <summary>
    ''' Builds result from the distinct values in a fixed sequence: first an empty first value, then
    ''' values matching valueOrder in that order, then the remaining distinct values in sorted
    ''' order. resultCount holds how many, and values is left sorted.
    ''' </summary>
    Public Sub MergeUniqueValues(ByRef count As Integer, ByRef values() As Object, ByRef dataType As Values.DataKind, ByRef valueOrder() As Object, ByRef resultCount As Integer, ByRef result() As Object)
        Dim isNew As Boolean
        Dim v As Integer
        Dim orderCount As Integer
        Dim p As Integer
        Dim q As Integer
        resultCount = 0
        ArraySorter.SortObjectsInPlace(dataType, count, values)
        If Not IsNothing(valueOrder) Then
            orderCount = valueOrder.GetUpperBound(0)
            ' Sized for every order entry plus every value, the most that the passes below can
            ' add.
            ReDim result(orderCount + count)
        End If
        If count >= 1 Then
            ' Only position 1 is tested for an empty value, after sorting.
            If CStr(values(1)) = vbNullString Then
                resultCount = resultCount + 1
                result(resultCount) = ""
            End If
        End If
        ' Insert valid values from the frequency order list in order
        If Not IsNothing(valueOrder) Then
            ' Each order entry adds at most one value, and entries with no match are skipped. For
            ' example, values 1,2,3 with order 3,9,1 give 3,1 so far.
            For p = 1 To orderCount
                For q = 1 To count
                    If DuplicateChecker.ValuesEqual(dataType, values(q), valueOrder(p)) Then
                        resultCount = resultCount + 1
                        result(resultCount) = values(q)
                        Exit For
                    End If
                Next q
            Next p
        End If
        ' When resultCount already equals count, every value has been placed and the scan is
        ' skipped.
        If resultCount < count Then 'insert remaining unique values
            For v = 1 To count
                isNew = True
                ' Equal neighbours in the sorted array are skipped, and each remaining value is
                ' added only if result lacks it. Continuing the example, 2 is appended, giving
                ' 3,1,2.
                If Not DuplicateChecker.ValuesEqual(dataType, values(v), values(v - 1)) Then
                    For p = 1 To resultCount
                        If DuplicateChecker.ValuesEqual(dataType, values(v), result(p)) Then
                            isNew = False
                            Exit For
                        End If
                    Next p
                    If isNew Then
                        resultCount = resultCount + 1
                        result(resultCount) = values(v)
                    End If
                End If
            Next v
        End If
        ' Trims result to resultCount+1 slots, keeping slot 0 unused.
        ReDim Preserve result(resultCount)
    End Sub
End Module
Partial Module CellClassifier
    ''' <summary>
    ''' Ranks vals by the primary data kind into index, then sets inverse(index(v))=v. For example,
    ''' index 3,1,2 gives inverse 2,3,1. The reserved and reservedValue parameters are not read.
    ''' </summary>
    Public Sub BuildInverseIndex(ByRef count As Integer, ByRef vals() As Object, ByRef reserved As Integer, ByRef reservedValue As Object, ByRef index() As Integer, ByRef inverse() As Integer)
        Dim v As Integer
        ' Both arrays are reallocated to count+1 slots, discarding whatever the caller passed.
        ReDim index(count), inverse(count)
        Dim sortKind As Integer
        sortKind = 0
        ArraySorter.RankObjectCore(sortKind, count, vals, index, Values.DataKind.Primary)
        For v = 1 To count
            inverse(index(v)) = v
        Next v
    End Sub
    ''' <summary>
    ''' Same as MapValueOrder, but also fills inverse from the final index whether or not a value
    ''' order exists.
    ''' </summary>
    Public Sub ReorderIndices(ByRef count As Integer, ByRef values() As Object, ByRef index() As Integer, ByRef inverse() As Integer, ByRef valueInfo As Values.ValueType)
        Dim newIndex() As Integer
        Dim sortedValues() As Object
        Dim j As Integer
        Dim k As Integer
        ReDim index(count), inverse(count)
        ArraySorter.RankObjectCore(valueInfo.DataType, count, values, index, valueInfo.DataType)
        ProcDataHelpers.ParseValueOrder(valueInfo)
        If IsNothing(valueInfo.ValOrder) Then GoTo Insert_In_Indexing
        ProcDataHelpers.ReadDataType(valueInfo)
        ' A copy is used because BuildOrderIndex sorts its array, while values must keep the
        ' caller's order for the lookup below.
        ReDim newIndex(count), sortedValues(count)
        For j = 1 To count
            sortedValues(j) = values(j)
        Next j
        BuildOrderIndex(count, sortedValues, index, valueInfo)
        For j = 1 To count
            For k = 1 To count
                ' Maps each position in the sorted copy back to a position in values; when values
                ' repeat, the last matching k wins.
                If sortedValues(index(j)) = values(k) Then newIndex(j) = k
            Next k
        Next j
        For j = 1 To count
            index(j) = newIndex(j)
        Next j
' Reached directly when there is no value order, so inverse always matches the final index.
Insert_In_Indexing:
        For k = 1 To count
            inverse(index(k)) = k
        Next k
    End Sub
    ''' <summary>
    ''' Reallocates index to count+1 slots and fills it through BuildOrderIndex, which may sort
    ''' values in place.
    ''' </summary>
    Public Sub ResetOrder(ByRef count As Integer, ByRef values() As Object, ByRef index() As Integer, ByRef valueInfo As Values.ValueType)
        ReDim index(count)
        BuildOrderIndex(count, values, index, valueInfo)
    End Sub
    ''' <summary>
    ''' Ranks values into index and, when a value order exists, remaps index to follow it, with
    ''' entries pointing into the unchanged values array.
    ''' </summary>
    Public Sub MapValueOrder(ByRef count As Integer, ByRef values() As Object, ByRef index() As Integer, ByRef valueInfo As Values.ValueType)
        Dim newIndex() As Integer
        Dim sortedValues() As Object
        Dim n As Integer
        Dim o As Integer
        Dim r As Integer
        Dim x As Integer
        'Sort variable as requested by the valueorder profile
        ArraySorter.RankObjectCore(valueInfo.DataType, count, values, index, valueInfo.DataType)
        ProcDataHelpers.ParseValueOrder(valueInfo)
        If IsNothing(valueInfo.ValOrder) Then Exit Sub
        ' Runs on valueInfo before BuildOrderIndex, which compares values by valueInfo.DataType.
        ProcDataHelpers.ReadDataType(valueInfo)
        ReDim newIndex(count), sortedValues(count)
        For n = 1 To count
            sortedValues(n) = values(n)
        Next n
        BuildOrderIndex(count, sortedValues, index, valueInfo)
        For o = 1 To count
            For r = 1 To count
                If sortedValues(index(o)) = values(r) Then newIndex(o) = r
            Next r
        Next o
        For x = 1 To count
            index(x) = newIndex(x)
        Next x
    End Sub
    ''' <summary>
    ''' Double variant: ArgSortDoubles fills index, and the doubles are copied in that sorted order
    ''' into an Object array before the value order is applied.
    ''' </summary>
    Public Sub ReorderDoubleValues(ByRef count As Integer, ByRef values() As Double, ByRef index() As Integer, ByRef valueInfo As Values.ValueType)
        ArraySorter.ArgSortDoubles(count, values, index)
        ProcDataHelpers.ParseValueOrder(valueInfo)
        If IsNothing(valueInfo.ValOrder) Then Exit Sub
        Dim newIndex() As Integer
        Dim sortedValues() As Object
        Dim l As Integer
        Dim m As Integer
        Dim n As Integer
        Dim o As Integer
        ReDim newIndex(count), sortedValues(count)
        For l = 1 To count
            sortedValues(l) = values(index(l)) 'put sorted variable in sortedValues
        Next l
        BuildOrderIndex(count, sortedValues, index, valueInfo) 'New call for index of sorted variables
        For m = 1 To count
            For n = 1 To count
                ' Compares the boxed copy with the original Double by value; equal doubles map to
                ' the last matching n.
                If sortedValues(index(m)) = values(n) Then newIndex(m) = n
            Next n
        Next m
        For o = 1 To count
            index(o) = newIndex(o)
        Next o
    End Sub
    ''' <summary>
    ''' Orders strings through SortVariableValues, which also lowers count to the number of distinct
    ''' values, so only that many slots are written back.
    ''' </summary>
    Public Sub ReorderStrings(ByVal varNo As Integer, ByRef count As Integer, ByRef strings() As String)
        Dim items() As Object
        Dim h As Integer
        Dim i As Integer
        ReDim items(count)
        For h = 1 To count
            items(h) = strings(h)
        Next h
        SortVariableValues(varNo, count, items)
        For i = 1 To count
            strings(i) = items(i)
        Next i
    End Sub
    ''' <summary>
    ''' Replaces values with its distinct values arranged by the variable's value order, and sets
    ''' count to how many there are.
    ''' </summary>
    Public Sub SortVariableValues(ByVal varNo As Integer, ByRef count As Integer, ByRef values() As Object)
        Dim items() As Object
        Dim itemCount As Integer
        Dim valueInfo As Values.ValueType
        ' Works on a shallow copy, since MergeUniqueValues sorts its input and writes its output
        ' into the caller's values array.
        items = CType(values.Clone(), Object())
        itemCount = count
        valueInfo.VarNo = varNo
        ProcDataHelpers.ParseValueOrder(valueInfo)
        ' The data type comes from ToDataType on the variable number here, not from ReadDataType.
        valueInfo.DataType = ProcDataHelpers.ToDataType(valueInfo.VarNo)
        MergeUniqueValues(itemCount, items, valueInfo.DataType, valueInfo.ValOrder, count, values)
    End Sub
End Module
Partial Module CellClassifier
    ''' <summary>
    ''' Parses a variable number from panel varCol. When it is positive, appends a factor with its
    ''' Fixed setting and data type, then fills labels and value order through SetFactorDefaults.
    ''' factors needs room for factorCount+1 because it is not resized.
    ''' </summary>
    Public Sub AddFactorVariable(ByRef factors() As Factors.FactorType, ByRef varCol As Integer, ByRef fixedCol As Integer, ByRef factorCount As Integer, ByRef panels() As Reporting2.PanelObjType)
        Dim varNo As Integer
        Dim valueInfo As Values.ValueType
        Dim pos As Integer = 0
        varNo = SpecParser.ParseSingleIndex(pos, panels(varCol).V(0))
        If varNo > 0 Then
            factorCount = factorCount + 1
            factors(factorCount).Var.VarNo = varNo
            ' fixedCol>0 reads Fixed from that panel, fixedCol<0 forces 2, and 0 leaves Fixed as
            ' it was.
            If fixedCol > 0 Then
                factors(factorCount).Fixed = panels(fixedCol).V(0)
            ElseIf fixedCol < 0 Then
                factors(factorCount).Fixed = 2
            End If
            ' A Fixed of 2, from either source, is stored as -1.
            If factors(factorCount).Fixed = 2 Then factors(factorCount).Fixed = -1
            valueInfo.VarNo = varNo
            ProcDataHelpers.ReadDataType(valueInfo)
            factors(factorCount).Var.DataType = valueInfo.DataType
            SetFactorDefaults(factors(factorCount))
        End If
    End Sub
    ''' <summary>
    ''' Appends a factor for varNo with Fixed 0, skipping non-positive numbers; flag is not read.
    ''' </summary>
    Public Sub AddConstantFactor(ByRef factors() As Factors.FactorType, ByRef varNo As Integer, ByRef flag As Integer, ByRef factorCount As Integer)
        Dim valueInfo As Values.ValueType
        If varNo <= 0 Then Exit Sub
        factorCount = factorCount + 1
        factors(factorCount).Var.VarNo = varNo
        factors(factorCount).Fixed = 0
        valueInfo.VarNo = varNo
        ProcDataHelpers.ReadDataType(valueInfo)
        factors(factorCount).Var.DataType = valueInfo.DataType
        SetFactorDefaults(factors(factorCount))
    End Sub
    Public Sub SetFactorDefaults(ByRef factor As Factors.FactorType)
        'called by AddFactorVariable and AddConstantFactor
        Dim savedType As Integer
        ' InternalType is saved and set to Numeric only while the label and value-order lookups
        ' run, then restored so the factor keeps its own type.
        savedType = factor.Var.InternalType
        factor.Var.InternalType = ZENDEZO.Enums._InternalType.Numeric

        factor.VarName = ProcDataHelpers.FormatValueLabel(0, 0, 0, factor.Var.VarNo)
        factor.Var.Format = ProcDataHelpers.GetValueLabelText(factor.Var.VarNo)
        factor.VarLabel = ProcDataHelpers.GetLabelText(factor.Var.VarNo)

        ProcDataHelpers.ParseValueOrder(factor.Var)
        factor.Var.InternalType = savedType
    End Sub
End Module
End Namespace
