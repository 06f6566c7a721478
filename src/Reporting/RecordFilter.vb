' Filters report rows against parsed criteria and gathers the rows that pass into growable record
' arrays. ParseCriteria and ParseCriteriaSimple turn a criteria string into paired lower and upper
' bound arrays, where -1.7E+308 in the numeric array marks a text criterion. The two Matches
' functions read AdjustmentItem criteria by the same convention, with numeric bounds in Matrix and
' text bounds in Captions. A row passes when every criterion has at least one matching
' alternative. The Collect routines convert chosen row columns to doubles and append them only
' when none is missing, and AddVariableEntry grows its list the same way.
Option Strict Off
Option Explicit On

Imports ZENDEZO.Enums
Imports System.Math
Namespace Reporting
Module RecordFilter


    ''' <summary>
    ''' Returns 1 when the row satisfies every criterion and 0 otherwise. Criteria are ANDed
    ''' together, while the Width alternatives inside one criterion are ORed.
    ''' </summary>
    Public Function MatchesAllCriteria(ByRef criteriaCount As Integer, ByRef criteria() As RegressionMatrices.AdjustmentItem, ByRef rowValues() As Object) As Integer
        ' Starts at 1, and any failing criterion clears it. The loop never exits early, so every
        ' criterion is still evaluated.
        Dim allMatch As Integer : allMatch = 1

        Dim k As Integer
        For k = 1 To criteriaCount
            ' Columns is used as the index into rowValues for this criterion's cell.
            Dim varNo As Integer : varNo = criteria(k).Columns
            Dim cellValue As Object : cellValue = rowValues(varNo)
            Dim isNum As Integer : isNum = If(IsNumeric(cellValue), 1, 0)
            Dim numValue As Double
            If isNum <> 0 Then
                numValue = CDbl(cellValue)
            Else
                ' A non-numeric cell gets the sentinel, so the check below skips every numeric
                ' alternative for it and only text alternatives can match.
                numValue = -1.7E+308
            End If

            ' The text form is taken whether or not the cell is numeric, so a text alternative can
            ' also match a numeric cell by its string form.
            Dim textValue As String : textValue = Trim(Strings.Trim(cellValue))
            Dim matched As Integer : matched = 0
            Dim q As Integer
            For q = 1 To criteria(k).Width
                ' A lower bound equal to the sentinel selects a text range. No Option Compare is
                ' set, so the comparison uses VB's default binary string ordering.
                If criteria(k).Matrix(1, q) = -1.7E+308 Then
                    If textValue >= criteria(k).Captions(1, q) And textValue <= criteria(k).Captions(2, q) Then matched = 1
                Else
                    If numValue <> -1.7E+308 Then
                        ' Both bounds are inclusive. For example, bounds 5 and 10 with cell "7"
                        ' give 7 >= 5 and 7 <= 10, so the alternative matches, while "11" fails.
                        If numValue >= criteria(k).Matrix(1, q) And numValue <= criteria(k).Matrix(2, q) Then matched = 1
                    End If
                End If
            Next
            If matched = 0 Then allMatch = 0
        Next k
        Return allMatch
    End Function
    ''' <summary>
    ''' Same criteria test as MatchesAllCriteria, plus optional inclusive limits on testValue.
    ''' useMin and useMax are nonzero to switch each limit on.
    ''' </summary>
    Public Function MatchesCriteriaInRange(ByRef criteriaCount As Integer, ByRef criteria() As RegressionMatrices.AdjustmentItem, ByRef rowValues() As Object, ByRef useMin As Integer, ByRef useMax As Integer, ByRef minValue As Double, ByRef maxValue As Double, ByRef testValue As Double) As Integer
        Dim allMatch As Integer : allMatch = 1

        Dim k As Integer
        For k = 1 To criteriaCount
            Dim varNo As Integer : varNo = criteria(k).Columns
            Dim cellValue As Object : cellValue = rowValues(varNo)
            Dim isNum As Integer : isNum = If(IsNumeric(cellValue), 1, 0)
            Dim numValue As Double
            If isNum <> 0 Then
                numValue = CDbl(cellValue)
            Else
                numValue = -1.7E+308
            End If

            Dim textValue As String : textValue = Trim(Strings.Trim(cellValue))
            Dim matched As Integer : matched = 0
            Dim q As Integer
            For q = 1 To criteria(k).Width
                If criteria(k).Matrix(1, q) = -1.7E+308 Then
                    If textValue >= criteria(k).Captions(1, q) And textValue <= criteria(k).Captions(2, q) Then matched = 1
                Else
                    If numValue <> -1.7E+308 Then
                        If numValue >= criteria(k).Matrix(1, q) And numValue <= criteria(k).Matrix(2, q) Then matched = 1
                    End If
                End If
            Next
            If matched = 0 Then allMatch = 0
        Next k
        ' The limits are checked only after all criteria pass. A testValue exactly equal to
        ' minValue or maxValue still passes.
        If allMatch <> 0 Then
            If useMin <> 0 Then
                If testValue < minValue Then allMatch = 0
            End If
            If useMax <> 0 Then
                If testValue > maxValue Then allMatch = 0
            End If
        End If
        Return allMatch
    End Function

    ''' <summary>
    ''' Fills row 1 with lower bounds and row 2 with upper bounds for each comma-free list item, the
    ''' layout the matchers read from Matrix and Captions. errorMessage stays empty on success.
    ''' </summary>
    Public Sub ParseCriteria(ByRef criteriaText As String, ByRef criteriaCount As Integer, ByRef stringCriteria(,) As String, ByRef numericCriteria(,) As Double, ByRef errorMessage As String)
        errorMessage = ""
        Dim isText As Integer, rangePos As Integer
        Dim highValue As Double
        Dim highText As String
        Dim lowValue As Double
        Dim lowText As String
        Dim partCount As Integer, k As Integer
        Dim items() As String, rangeParts() As String
        ' Items are uppercased and trimmed up front, so single text items below are already
        ' uppercase.
        Dim work As String = UCase(Trim(criteriaText))
        ' Two alternative delimiters are rewritten to Values.PrimaryText, and the split then
        ' breaks on any character of that text.
        work = Replace(work, StringTable.ReadString(37484), Values.PrimaryText)
        work = Replace(work, StringTable.ReadString(78222), Values.PrimaryText)
        criteriaCount = SeriesModule.SplitByAnyChar(work, Values.PrimaryText, items)
        ' Sized only after the item count is known. Indexes 1 to criteriaCount are used, and row
        ' and column 0 stay unused.
        ReDim numericCriteria(2, criteriaCount)
        ReDim stringCriteria(2, criteriaCount)
        For k = 1 To criteriaCount
            items(k) = Trim(items(k))
            rangePos = InStr(items(k), StringTable.ReadString(978210))
            If rangePos > 0 Then
                ' The range marker is swapped for a second separator before splitting, so the item
                ' breaks into its two bounds.
                work = ListSamples.ReplaceAll(items(k), StringTable.ReadString(978210), StringTable.ReadString(559482))
                partCount = SeriesModule.SplitByAnyChar(work, StringTable.ReadString(559482), rangeParts)
                ' A range needs exactly two parts. Otherwise the routine exits with an error
                ' message, and later items are left unfilled.
                If partCount <> 2 Then
                    errorMessage = StringTable.ReadString(978219)
                    Exit Sub
                End If
                isText = 0
                ' If either bound is not numeric, the whole range is treated as text.
                If Not IsNumeric(rangeParts(1)) Then isText = 1
                If Not IsNumeric(rangeParts(2)) Then isText = 1
                If isText = 0 Then
                    lowValue = CDbl(rangeParts(1))
                    highValue = CDbl(rangeParts(2))
                    ' Bounds given in reverse order are swapped, so 10 and 5 are stored as low 5
                    ' and high 10.
                    If highValue < lowValue Then
                        Dim swapValue As Double
                        swapValue = highValue
                        highValue = lowValue
                        lowValue = swapValue
                    End If
                    numericCriteria(1, k) = lowValue
                    numericCriteria(2, k) = highValue
                Else
                    lowText = UCase(Trim(rangeParts(1)))
                    highText = UCase(Trim(rangeParts(2)))
                    ' Text bounds are ordered by string comparison in the same way, so the low
                    ' text never sorts after the high text.
                    If lowText > highText Then
                        Dim swapText As String
                        swapText = highText
                        highText = lowText
                        lowText = swapText
                    End If
                    stringCriteria(1, k) = lowText
                    stringCriteria(2, k) = highText
                    ' Putting the sentinel in both numeric slots is what makes the matchers
                    ' compare this entry as text.
                    numericCriteria(1, k) = -1.7E+308
                    numericCriteria(2, k) = -1.7E+308
                End If
            ElseIf IsNumeric(items(k)) Then
                numericCriteria(1, k) = CDbl(items(k))
                ' A single number becomes a range of width zero. For example, 7 is stored as 7 to
                ' 7.
                numericCriteria(2, k) = numericCriteria(1, k)
            Else
                stringCriteria(1, k) = items(k)
                stringCriteria(2, k) = items(k)
                ' A single text item is stored as equal text bounds and marked as text by the
                ' sentinel.
                numericCriteria(1, k) = -1.7E+308
                numericCriteria(2, k) = -1.7E+308
            End If
        Next k
    End Sub

    ''' <summary>
    ''' Same parsing as ParseCriteria, apart from extra normalization of delimiters before the
    ''' split.
    ''' </summary>
    Public Sub ParseCriteriaSimple(ByRef criteriaText As String, ByRef criteriaCount As Integer, ByRef stringCriteria(,) As String, ByRef numericCriteria(,) As Double, ByRef errorMessage As String)
        errorMessage = ""
        Dim isText As Integer, rangePos As Integer
        Dim highValue As Double
        Dim highText As String
        Dim lowValue As Double
        Dim lowText As String
        Dim partCount As Integer, separatorPos As Integer, k As Integer
        Dim items() As String, rangeParts() As String
        Dim work As String = UCase(Trim(criteriaText))
        work = Replace(work, StringTable.ReadString(37484), Values.PrimaryText)
        work = Replace(work, StringTable.ReadString(78222), Values.PrimaryText)
        ' One more substring becomes a list separator only when no range marker is present, so an
        ' item that contains a range keeps it.
        separatorPos = InStr(work, StringTable.ReadString(978210))
        If separatorPos = 0 Then
            work = Replace(work, StringTable.ReadString(50523), Values.PrimaryText)
        End If
        ' This substring is turned into a list separator in every case.
        work = Replace(work, StringTable.ReadString(978320), Values.PrimaryText)
        criteriaCount = SeriesModule.SplitByAnyChar(work, Values.PrimaryText, items)
        ReDim numericCriteria(2, criteriaCount)
        ReDim stringCriteria(2, criteriaCount)
        ' From here the per-item range, number and text handling matches ParseCriteria step for
        ' step.
        For k = 1 To criteriaCount
            items(k) = Trim(items(k))
            rangePos = InStr(items(k), StringTable.ReadString(978210))
            If rangePos > 0 Then
                work = ListSamples.ReplaceAll(items(k), StringTable.ReadString(978210), StringTable.ReadString(559482))
                partCount = SeriesModule.SplitByAnyChar(work, StringTable.ReadString(559482), rangeParts)
                If partCount <> 2 Then
                    errorMessage = StringTable.ReadString(978219)
                    Exit Sub
                End If
                isText = 0
                If Not IsNumeric(rangeParts(1)) Then isText = 1
                If Not IsNumeric(rangeParts(2)) Then isText = 1
                If isText = 0 Then
                    lowValue = CDbl(rangeParts(1))
                    highValue = CDbl(rangeParts(2))
                    If highValue < lowValue Then
                        Dim swapValue As Double
                        swapValue = highValue
                        highValue = lowValue
                        lowValue = swapValue
                    End If
                    numericCriteria(1, k) = lowValue
                    numericCriteria(2, k) = highValue
                Else
                    lowText = UCase(Trim(rangeParts(1)))
                    highText = UCase(Trim(rangeParts(2)))
                    If lowText > highText Then
                        Dim swapText As String
                        swapText = highText
                        highText = lowText
                        lowText = swapText
                    End If
                    stringCriteria(1, k) = lowText
                    stringCriteria(2, k) = highText
                    numericCriteria(1, k) = -1.7E+308
                    numericCriteria(2, k) = -1.7E+308
                End If
            ElseIf IsNumeric(items(k)) Then
                numericCriteria(1, k) = CDbl(items(k))
                numericCriteria(2, k) = numericCriteria(1, k)
            Else
                stringCriteria(1, k) = items(k)
                stringCriteria(2, k) = items(k)
                numericCriteria(1, k) = -1.7E+308
                numericCriteria(2, k) = -1.7E+308
            End If
        Next k
    End Sub

    ''' <summary>
    ''' Converts the criteria columns and the secondary columns of one row to doubles and appends
    ''' them as one record if nothing is missing. missingCount tells the caller how many values
    ''' failed.
    ''' </summary>
    Public Sub CollectValidRecordsWithSim(ByRef criteriaCount As Integer, ByRef criteria() As RegressionMatrices.AdjustmentItem, ByRef simCount As Integer, ByRef simCriteria() As RegressionMatrices.AdjustmentItem, ByRef rowValues() As Object, ByRef recordCount As Integer, ByRef capacity As Integer, ByRef records() As RegressionMatrices.CompDataType2, ByRef missingCount As Integer, ByRef useSim As Integer, ByRef lastIsNumeric As Integer)
        Dim values(criteriaCount) As Double
        ' Counts failures across both column sets. A non-numeric cell or a value equal to the
        ' sentinel each add one.
        missingCount = 0
        Dim k As Integer
        For k = 1 To criteriaCount
            If IsNumeric(rowValues(criteria(k).Columns)) Then
                values(k) = CDbl(rowValues(criteria(k).Columns))
                If values(k) = -1.7E+308 Then missingCount = missingCount + 1
            Else
                missingCount = missingCount + 1
            End If
        Next k
        Dim simValues(simCount) As Double
        ' useSim and lastIsNumeric are Integer flags, and any nonzero value takes the branch.
        If useSim Then
            If lastIsNumeric Then
                'got to compare data in two variables as double
                For k = 1 To simCount
                    ' In this mode the last secondary slot is never read from the row. It is set
                    ' to 0, so it can never count as missing.
                    If k = simCount Then
                        simValues(k) = 0
                    ElseIf IsNumeric(rowValues(simCriteria(k).Columns)) Then
                        simValues(k) = CDbl(rowValues(simCriteria(k).Columns))
                        If simValues(k) = -1.7E+308 Then missingCount = missingCount + 1
                    Else
                        missingCount = missingCount + 1
                    End If
                Next k

            Else
                For k = 1 To simCount
                    If k = simCount Then
                        ' In this mode the last secondary column must hold a date. It is stored as
                        ' its OLE Automation double via ToOADate, and any other value counts as
                        ' missing.
                        If ProcDataHelpers.IsDateValue(rowValues(simCriteria(k).Columns)) Then
                            simValues(k) = CDate(rowValues(simCriteria(k).Columns)).ToOADate
                            If simValues(k) = -1.7E+308 Then missingCount = missingCount + 1
                        Else
                            missingCount = missingCount + 1
                        End If
                    ElseIf IsNumeric(rowValues(simCriteria(k).Columns)) Then
                        simValues(k) = CDbl(rowValues(simCriteria(k).Columns))
                        If simValues(k) = -1.7E+308 Then missingCount = missingCount + 1
                    Else
                        missingCount = missingCount + 1
                    End If
                Next k
            End If
        Else
            ' Without useSim, every secondary column is read as a plain number.
            For k = 1 To simCount
                If IsNumeric(rowValues(simCriteria(k).Columns)) Then
                    simValues(k) = CDbl(rowValues(simCriteria(k).Columns))
                    If simValues(k) = -1.7E+308 Then missingCount = missingCount + 1
                Else
                    missingCount = missingCount + 1
                End If
            Next k
        End If
        ' Only complete rows are appended. A rejected row leaves recordCount, capacity and records
        ' unchanged.
        If missingCount = 0 Then
            recordCount = recordCount + 1
            If recordCount > capacity Then
                ' Grows in steps to avoid resizing on every append. For example, capacity 100 and
                ' a new recordCount of 101 give capacity 151.
                capacity = recordCount + 50
                ReDim Preserve records(capacity)
            End If
            ' X is resized fresh for each record, with values stored at indexes 1 to
            ' criteriaCount.
            ReDim records(recordCount).X(criteriaCount)
            Dim n As Integer
            For n = 1 To criteriaCount
                records(recordCount).X(n) = values(n)
            Next n
            ' XSim is filled the same way from the secondary values, including the forced 0 or
            ' date slot.
            ReDim records(recordCount).XSim(simCount)
            Dim s As Integer
            For s = 1 To simCount
                records(recordCount).XSim(s) = simValues(s)
            Next s
        End If
    End Sub
    ''' <summary>
    ''' Same as CollectValidRecordsWithSim without the secondary columns. Only rows whose criteria
    ''' cells are all numeric and not the sentinel are appended.
    ''' </summary>
    Public Sub CollectValidRecords(ByRef criteriaCount As Integer, ByRef criteria() As RegressionMatrices.AdjustmentItem, ByRef rowValues() As Object, ByRef recordCount As Integer, ByRef capacity As Integer, ByRef records() As RegressionMatrices.CompDataType, ByRef missingCount As Integer)
        Dim k As Integer
        Dim values(criteriaCount) As Double
        missingCount = 0
        For k = 1 To criteriaCount
            If IsNumeric(rowValues(criteria(k).Columns)) Then
                values(k) = CDbl(rowValues(criteria(k).Columns))
                If values(k) = -1.7E+308 Then
                    missingCount = missingCount + 1
                End If
            Else
                missingCount = missingCount + 1
            End If
        Next
        If missingCount = 0 Then
            recordCount = recordCount + 1
            ' Uses the same growth rule of recordCount plus 50 when the array is full.
            If recordCount > capacity Then
                capacity = recordCount + 50
                ReDim Preserve records(capacity)
            End If
            ReDim records(recordCount).X(criteriaCount)
            For k = 1 To criteriaCount
                records(recordCount).X(k) = values(k)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Appends one variable entry, growing entries when needed, and keeps maxVarNo at the largest
    ''' VarNo added so far. The caller must hold count and capacity between calls.
    ''' </summary>
    Public Sub AddVariableEntry(ByRef count As Integer, ByRef varNo As Integer, ByRef capacity As Integer, ByRef maxVarNo As Integer, ByRef internalType As Integer, ByRef entries() As Values.ValueType)
        count = count + 1
        If count > capacity Then
            ' Grows by a margin of 10. For example, count 21 with capacity 20 resizes entries to
            ' 31 and keeps the existing items.
            capacity = count + 10
            ReDim Preserve entries(capacity)
        End If
        entries(count).VarNo = varNo
        entries(count).InternalType = internalType
        ' maxVarNo is only raised, never lowered, so the caller should set its starting value
        ' before the first call.
        If (varNo > maxVarNo) Then maxVarNo = varNo

    End Sub
End Module
End Namespace
