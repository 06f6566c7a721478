' Reads a panel's stored settings into class fields: variable selections, per-variable labels and
' limits, flags, precision and zero-padding patterns. It then builds the working variable list and
' checks it, stopping with _errorMessage set on the first failure. LoadRecords must finish without
' error before InitializeTableData runs at its end. ProcessPairs visits each unordered pair of
' selected variables, and NextCode maps a setting code to the next code in a stepped scale.
Namespace Reporting
Partial Friend NotInheritable Class GridSolver

    Private Sub LoadRecords(procedureCode As Integer)

        StringTables2.LoadStringTable(procedureCode, _messages)

        StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(14))

        ReDim IntArray11(0)
        ReDim IntArray11(6)
        ReDim IntArray9(21)

        Int106 = SpecParser.ParseSingleIndex(1, _panelObjects(1).V(0))
        IntArray11(1) = SpecParser.ParseSingleIndex(0, _panelObjects(2).V(0))
        IntArray11(2) = SpecParser.ParseSingleIndex(0, _panelObjects(3).V(0))
        IntArray11(3) = SpecParser.ParseSingleIndex(0, _panelObjects(4).V(0))
        IntArray11(4) = SpecParser.ParseSingleIndex(0, _panelObjects(5).V(0))
        IntArray11(5) = SpecParser.ParseSingleIndex(0, _panelObjects(6).V(0))
        IntArray11(6) = SpecParser.ParseSingleIndex(0, _panelObjects(7).V(0))

        Int105 = CInt(_panelObjects(134).V(0))

        ListSamples.LoadDefaultSizes(Int104, 0)

        ChartHelpers.PollForCancel()

        ' Each pass reads the next 3-character slice of the string table entry to get a panel
        ' index. Pass 1 reads characters 1–3 and pass 2 reads characters 4–6.
        For Int103 = 1 To 21
            Int102 = CInt(Val(Mid(StringTable.ReadString(1365675), Int103 * 3 - 2, 3)))
            Select Case Int102
                Case 44, 45, 46, 47, 48, 49
                    ' Settings stored in panel objects 44 to 49 are shifted up by one, while all
                    ' other indices are copied unchanged.
                    IntArray9(Int103) = CInt(_panelObjects(Int102).V(0) + 1)
                Case Else
                    IntArray9(Int103) = CInt(_panelObjects(Int102).V(0))
            End Select
        Next Int103

        ReDim DoubleArray4(6)
        ReDim StringArray4(6)
        ReDim StringArray5(6)

        Int101 = CInt(SpecialFunctions.ToDouble2(_panelObjects(10).V(0)))

        ' Each group of four panel objects describes one slot. For slot 1, objects 12 and 13 are
        ' its two label strings and object 11 is its numeric limit. Slot 0 uses only objects 8 and
        ' 9 and never sets a limit.
        For Int103 = 0 To 6
            StringArray4(Int103) = CStr(_panelObjects(Int103 * 4 + 8).V(0))
            ListSamples.RemoveAllOccurrences(StringArray4(Int103), StringTable.ReadString(50523))
            StringArray5(Int103) = CStr(_panelObjects(Int103 * 4 + 9).V(0))
            ListSamples.RemoveAllOccurrences(StringArray5(Int103), StringTable.ReadString(50523))
            If Int103 > 0 Then
                String25 = CStr(_panelObjects(Int103 * 4 + 7).V(0))
                If String25 > "" Then
                    DoubleArray4(Int103) = SpecialFunctions.ParseDouble(String25)
                Else
                    ' A blank limit falls back to -1.7E+308, so comparisons against it behave as
                    ' if no lower bound were set.
                    DoubleArray4(Int103) = -1.7E+308
                End If
            End If
        Next Int103

        Int100 = CInt(_panelObjects(67).V(0))

        Double75 = SpecialFunctions.ToDouble2(_panelObjects(68).V(0))

        ' In VB, CInt(True) is -1, so this flag is -1 when the setting equals 1 and 0 otherwise.
        ' The same applies to Int98.
        Int99 = CInt(_panelObjects(69).V(0) = 1)

        Int98 = CInt(_panelObjects(70).V(0) = 1)

        Int97 = CInt(_panelObjects(71).V(0))

        Double74 = SpecialFunctions.ToDouble2(_panelObjects(72).V(0))

        Int96 = CInt(_panelObjects(75).V(0))
        Int95 = CInt(_panelObjects(76).V(0))
        Int94 = CInt(_panelObjects(77).V(0))
        Int93 = CInt(_panelObjects(78).V(0))
        Int92 = CInt(_panelObjects(79).V(0))
        Int91 = CInt(_panelObjects(80).V(0))

        IntArray14(1) = CInt(_panelObjects(132).V(0))
        IntArray14(2) = CInt(_panelObjects(133).V(0))

        ValuePrecision = CInt(_panelObjects(74).V(0))
        ' A setting of 1 means whole numbers, so 0 decimals are used; any other value gives 2
        ' decimals.
        If ValuePrecision = 1 Then
            ValuePrecision = 0
        Else
            ValuePrecision = 2
        End If

        String27 = ListSamples.BuildZeroPattern(_panelObjects(135).V(0), ValuePrecision)
        String26 = ListSamples.BuildZeroPattern(_panelObjects(136).V(0), ValuePrecision)

        Int89 = NextCode(CInt(SpecialFunctions.ToDouble2(_panelObjects(122).V(0))))
        Int88 = NextCode(CInt(SpecialFunctions.ToDouble2(_panelObjects(123).V(0))))
        Int87 = CInt(SpecialFunctions.ToDouble2(_panelObjects(124).V(0)))

        ReDim IntArray15(6)
        Capacity = 0
        ' Leading positive selections are compacted, stopping at the first empty one. For entries
        ' 4, 7, 0, 9 this gives Capacity 2, and the 9 is dropped because the cleared array is
        ' refilled only up to Capacity.
        For Int103 = 1 To 6
            If IntArray11(Int103) <= 0 Then Exit For
            Capacity = Capacity + 1
            IntArray15(Capacity) = IntArray11(Int103)
            IntArray11(Int103) = 0
        Next Int103

        ' When Int97 is 1, at least two selected variables are required.
        If Int97 = 1 And Capacity < 2 Then
            _errorMessage = StringTable.ReadString(1365802)
            Exit Sub
        End If

        If Capacity > 0 Then
            For Int103 = 1 To Capacity
                IntArray11(Int103) = IntArray15(Int103)
            Next Int103
        Else
            _errorMessage = _messages(22)
            Exit Sub
        End If

        Validate()
        If Len(_errorMessage) > 0 Then Exit Sub

        ChartHelpers.PollForCancel()

        ' One extra slot is reserved at the end for Int106. For example, Capacity 3 and
        ' _extraCount 2 give Int85 6: slots 1–3 hold selections, slots 4–5 hold extra indices, and
        ' slot 6 holds Int106.
        Int85 = 1 + Capacity

        SpecParser.ParseIndexList(0, _panelObjects(35).V(0), GlobalSettings.FirstRowIndex, _extraCount, IntArray6, False, "")

        Int85 = Int85 + _extraCount

        ReDim IntArray7(Int85)

        For Int103 = 1 To Capacity
            IntArray7(Int103) = IntArray11(Int103)
        Next Int103

        If _extraCount > 0 Then
            For Int103 = 1 To _extraCount
                IntArray7(Capacity + Int103) = IntArray6(Int103)
            Next Int103
        End If

        ReDim Scratch(Int85)
        ReDim _weights(Int85)

        IntArray7(Int85) = Int106

        Int83 = 0
        ReDim _variables(Int85)

        ' Int83 tracks the largest variable number, so StringArray11 and StringArray12 can be
        ' indexed directly by variable number rather than by slot.
        For Int103 = 1 To Int85
            _weights(Int103) = TextBuilder.NextDouble()
            Scratch(Int103) = Trim(ProcDataHelpers.FormatValueLabel(Int104, 0, 0, IntArray7(Int103)))
            _variables(Int103).VarNo = IntArray7(Int103)
            If Int83 < IntArray7(Int103) Then
                Int83 = IntArray7(Int103)
            End If
        Next Int103

        ReDim StringArray11(Int83)
        ReDim StringArray12(Int83)

        For Int103 = 1 To Int85
            StringArray11(IntArray7(Int103)) = Scratch(Int103)
            StringArray12(IntArray7(Int103)) = Trim(ProcDataHelpers.FormatValueLabel(0, 0, 0, IntArray7(Int103)))
        Next Int103

        ReDim DoubleArray12(Capacity)
        ReDim DoubleArray17(Capacity)

        ChartHelpers.PollForCancel()

        Int82 = ProcDataHelpers.GetNonEmptyRowCount()

        ChartHelpers.PollForCancel()

        Int81 = 1
        Int80 = Int82

        ' Data must have at least as many non-empty rows as selected variables.
        If Int82 < Capacity Then
            _errorMessage = _messages(28)
            Exit Sub
        End If

        AutoReportModule.ResetDocumentState(HeType1)

        InitializeTableData()
    End Sub

    Private Sub ProcessPairs()
        ' Each unordered pair is visited once. With Capacity 4, BuildSurfaceData runs 6 times.
        For Int79 = 1 To Capacity
            For Int78 = Int79 + 1 To Capacity
                ChartHelpers.PollForCancel()
                BuildSurfaceData()
            Next Int78
        Next Int79
    End Sub

    ''' <summary>
    ''' Codes up to 99 simply increase by one, for example 5 gives 6. Codes from 100 to 115 jump
    ''' along a stepped scale: 100 gives 110 and 110 gives 250. Any code above 115 returns 0, and
    ''' the ByRef argument is never changed.
    ''' </summary>
    Public Function NextCode(ByRef code As Integer) As Integer
        Dim result As Integer

        If code <= 99 Then
            result = code + 1
        Else
            Select Case code
                Case 100
                    result = 110
                Case 101
                    result = 120
                Case 102
                    result = 130
                Case 103
                    result = 140
                Case 104
                    result = 150
                Case 105
                    result = 160
                Case 106
                    result = 170
                Case 107
                    result = 180
                Case 108
                    result = 190
                Case 109
                    result = 200
                Case 110
                    result = 250
                Case 111
                    result = 300
                Case 112
                    result = 350
                Case 113
                    result = 400
                Case 114
                    result = 450
                Case 115
                    result = 500
            End Select
        End If

        Return result
    End Function

End Class
End Namespace
