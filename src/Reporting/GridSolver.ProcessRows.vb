' Builds one block of a report table: ProcessRows walks indices 1 to Dimension, keeps those whose
' IntArray8 entry is above -1, calls ParseLine to turn the code string Codes(Int102) into a row
' label, and logs each kept row through ComputeAndLogAlternate. The class fields Int102, String5,
' String4 and String1 carry state between the methods, so ParseLine must run only after Int102
' points at the current row. WriteHeader writes the column headings just before the first kept
' row, and WriteSummary lays out a second heading set in the same two-row, ruler-justified form.
' When Int105 is nonzero, a parallel label set from StringArray12 is assembled into the equation
' text String1, which is written below the table.
Namespace Reporting

    Partial Friend NotInheritable Class GridSolver

        ''' <summary>
        ''' Chooses one of five code shapes, by the first character or by characters 2 to 4 of
        ''' Codes(Int102), and sets String5 from StringArray11 and, when Int105 is nonzero, String4
        ''' from StringArray12. Val yields 0 for text that does not start with a number, so a
        ''' malformed index resolves to slot 0 of the index map.
        ''' </summary>
        Private Sub ParseLine()

            If Left(Codes(Int102), 1) = StringTable.ReadString(306732) Then
                ' Everything after the first character is the index, so it may have several
                ' digits: that prefix followed by 12 gives Int103 = 12, which IntArray6 maps to a
                ' label slot.
                Int103 = CInt(Val(Right(Codes(Int102), Len(Codes(Int102)) - 1)))
                String5 = StringArray11(IntArray6(Int103))
                If Int105 <> 0 Then
                    String4 = StringArray12(IntArray6(Int103))
                End If
            ElseIf Mid(Codes(Int102), 2, 3) = StringTable.ReadString(6104) Then
                ' In this shape only the first character is the index, so it ranges from 0 to 9,
                ' and IntArray11 rather than IntArray6 maps it.
                Int103 = CInt(Val(Mid(Codes(Int102), 1, 1)))
                String5 = StringArray11(IntArray11(Int103))
                If Int105 <> 0 Then
                    String4 = StringArray12(IntArray11(Int103))
                End If
            ElseIf Mid(Codes(Int102), 2, 3) = StringTable.ReadString(6155) Then
                Int103 = CInt(Val(Mid(Codes(Int102), 1, 1)))
                String5 = StringArray11(IntArray11(Int103))
                ' Same as the shape above, but a fixed suffix is appended and the result is passed
                ' through ListSamples.RemoveAllOccurrences with the table string used by every
                ' composed label.
                String5 &= StringTable.ReadString(1366320)
                ListSamples.RemoveAllOccurrences(String5, StringTable.ReadString(50523))
                If Int105 <> 0 Then
                    String4 = StringArray12(IntArray11(Int103))
                    String4 &= StringTable.ReadString(1366320)
                    ListSamples.RemoveAllOccurrences(String4, StringTable.ReadString(50523))
                End If
            ElseIf Mid(Codes(Int102), 2, 3) = StringTable.ReadString(6175) Then
                Int103 = CInt(Val(Mid(Codes(Int102), 1, 1)))
                String5 = StringArray11(IntArray11(Int103))
                ' Differs from the previous branch only in the suffix string appended.
                String5 &= StringTable.ReadString(1366325)
                ListSamples.RemoveAllOccurrences(String5, StringTable.ReadString(50523))
                If Int105 <> 0 Then
                    String4 = StringArray12(IntArray11(Int103))
                    String4 &= StringTable.ReadString(1366325)
                    ListSamples.RemoveAllOccurrences(String4, StringTable.ReadString(50523))
                End If
            Else
                ' Remaining codes are read as four characters: positions 1 and 3 are single-digit
                ' indices into IntArray11, and positions 2 and 4 are qualifiers. For example, a
                ' code with characters 2, a, 5, b joins the labels for indices 2 and 5, each
                ' followed by its qualifier.
                Int103 = CInt(Val(Mid(Codes(Int102), 1, 1)))
                FirstDigit = CInt(Val(Mid(Codes(Int102), 3, 1)))
                String3 = StringArray11(IntArray11(Int103))
                String2 = StringArray11(IntArray11(FirstDigit))
                ' A qualifier equal to the comparison string is not appended, so the bare label is
                ' kept.
                If Mid(Codes(Int102), 2, 1) <> StringTable.ReadString(28406) Then
                    String3 = String3 & StringTable.ReadString(392393) & Mid(Codes(Int102), 2, 1)
                End If
                If Mid(Codes(Int102), 4, 1) <> StringTable.ReadString(28406) Then
                    String2 = String2 & StringTable.ReadString(392393) & Mid(Codes(Int102), 4, 1)
                End If
                String5 = String3 & StringTable.ReadString(195739) & String2
                ListSamples.RemoveAllOccurrences(String5, StringTable.ReadString(50523))
                ' The StringArray12 labels repeat the same composition, so String4 has the same
                ' shape as String5.
                If Int105 <> 0 Then
                    String3 = StringArray12(IntArray11(Int103))
                    String2 = StringArray12(IntArray11(FirstDigit))
                    If Mid(Codes(Int102), 2, 1) <> StringTable.ReadString(28406) Then
                        String3 = String3 & StringTable.ReadString(392393) & Mid(Codes(Int102), 2, 1)
                    End If
                    If Mid(Codes(Int102), 4, 1) <> StringTable.ReadString(28406) Then
                        String2 = String2 & StringTable.ReadString(392393) & Mid(Codes(Int102), 4, 1)
                    End If
                    String4 = String3 & StringTable.ReadString(195739) & String2
                    ListSamples.RemoveAllOccurrences(String4, StringTable.ReadString(50523))
                End If
            End If
        End Sub

        ''' <summary>
        ''' The title gets _messages(10) appended only when Int4 is not 1. Each Invoke call fills
        ''' one heading row of seven cells, and RulerArray1(8) sets the column alignment.
        ''' </summary>
        Private Sub WriteHeader()

            If Int4 = 1 Then
                AutoReportModule.SetReportTitleOnly(_messages(73), 0, HeType1)
            Else
                AutoReportModule.SetReportTitleOnly(_messages(73) & StringTable.ReadString(50523) & _messages(10), 0, HeType1)
            End If
            AutoReportModule.Invoke("", 0, "", 0, _messages(51), 0, _messages(69), 0, "", 0, _messages(49), 0, _messages(11), 0, HeType1)
            AutoReportModule.Invoke(_messages(77), 0, _messages(46), 0, _messages(95), 0, _messages(70), 0, _messages(71), 0, _messages(72), 0, _messages(17), 0, HeType1)
            AutoReportModule.ApplyRulerJustifications(RulerArray1(8), HeType1)
        End Sub

        Private Sub ProcessRows()

            ' With Int4 = 2, a zero Double55 ends the block before any header or row is written.
            If Int4 = 2 And Double55 = 0 Then
                Return
            End If
            ' Int3 = -1 marks that the _weights(0) row has not been logged yet. Int18 counts kept
            ' rows, so the header is written once, and not at all when no row is kept.
            Int3 = -1
            Int18 = 0
            String1 = ""
            For Int102 = 1 To Dimension
                If IntArray8(Int102) > -1 Then
                    Int18 = Int18 + 1
                    If Int18 = 1 Then
                        WriteHeader()
                    End If
                    ' The weight-0 row is logged once, ahead of the first kept row, with -1 in
                    ' place of the two per-mode values. With Int105 nonzero it also starts String1
                    ' with that weight, so String1 is non-empty from here on.
                    If Int3 = -1 Then
                        If Int105 <> 0 Then
                            If ValuePrecision = 2 Then
                                ' When ValuePrecision = 2, CSng formats values at single precision, giving
                                ' fewer digits in the equation than the table uses.
                                String1 = CStr(CSng(_weights(0)))
                            Else
                                String1 = CStr(_weights(0))
                            End If
                        End If
                        ComputeAndLogAlternate(_messages(12), _weights(0), DoubleArray10(0), -1, -1, Double66, String26, HeType1, ValuePrecision)
                        Int3 = 0
                    End If
                    ParseLine()
                    If Int105 <> 0 Then
                        If Len(String1) = 0 Then
                            If ValuePrecision = 2 Then
                                String1 = CStr(CSng(_weights(Int102))) & StringTable.ReadString(195739) & String4
                            Else
                                String1 = CStr(_weights(Int102)) & StringTable.ReadString(195739) & String4
                            End If
                        Else
                            ' CStr already gives a negative weight its minus sign, so the joining
                            ' string is inserted only before weights of 0 or more.
                            If _weights(Int102) >= 0 Then
                                String1 &= StringTable.ReadString(393449)
                            End If
                            ' With ValuePrecision = 2, a weight of 0.123456789 is written as
                            ' 0.1234568.
                            If ValuePrecision = 2 Then
                                String1 = String1 & CStr(CSng(_weights(Int102))) & StringTable.ReadString(195739) & String4
                            Else
                                String1 = String1 & CStr(_weights(Int102)) & StringTable.ReadString(195739) & String4
                            End If
                            ' String4 is cleared once its text has been moved into String1.
                            String4 = ""
                        End If
                    End If
                    ' Int4 = 1 passes Double60 and Double61 for every row; any other mode passes
                    ' Double53 and Double55.
                    If Int4 = 1 Then
                        ComputeAndLogAlternate(String5, _weights(Int102), DoubleArray10(Int102), Double60, Double61, Double66, String26, HeType1, ValuePrecision)
                    Else
                        ComputeAndLogAlternate(String5, _weights(Int102), DoubleArray10(Int102), Double53, Double55, Double66, String26, HeType1, ValuePrecision)
                    End If
                End If
            Next Int102
            ' The equation is written below the table between two copies of the same framing
            ' string, then String1 is reset so the next block starts empty. If no row was kept,
            ' String1 is still empty here.
            If Int105 <> 0 Then
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1289860), 0, HeType1, 0)
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, HeType1, 0)
                AutoReportModule.AddBottomInfo1Parts(String1, 0, HeType1, 0)
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, HeType1, 0)
                String1 = ""
            End If
            ' The keep-together layout is applied whenever the early return was not taken, even
            ' when no row was kept.
            AutoReportModule.ApplyKeepTogetherLayout(HeType1, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

        ''' <summary>
        ''' Uses the same two heading rows and ruler as WriteHeader, with the title chosen by Int5
        ''' and different _messages entries.
        ''' </summary>
        Private Sub WriteSummary()

            If Int5 = 1 Then
                AutoReportModule.SetReportTitleOnly(_messages(65), 0, HeType1)
            Else
                AutoReportModule.SetReportTitleOnly(_messages(91), 0, HeType1)
            End If
            AutoReportModule.Invoke("", 0, "", 0, _messages(67), 0, _messages(4), 0, "", 0, _messages(49), 0, _messages(68), 0, HeType1)
            AutoReportModule.Invoke(_messages(66), 0, _messages(46), 0, _messages(45), 0, _messages(47), 0, _messages(48), 0, _messages(72), 0, _messages(17), 0, HeType1)
            AutoReportModule.ApplyRulerJustifications(RulerArray1(8), HeType1)
        End Sub

    End Class

End Namespace
