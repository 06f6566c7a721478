Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeans

	Private Sub ProcessDeletions(ByVal I As Integer, ByRef NDels1 As Integer)
        If I >= _groupCount Then
            Return
        End If
        Dim DelCnt As Integer = 0
        ' NDels1 is reset only after the range check, so it counts just the entries of this call.
        NDels1 = 0
        _looks(I).BE.LoSpentCum(0) = 0.0#
        Dim HVal As Object = SpecialFunctions.CountCombinations(I, _groupCount - 1)
        Dim Cnt As Integer = 0
        ' Entries 1 and 2 are the design and data entries, each switched off by its own flag;
        ' entries from 3 upward are custom. The count and flags come from _looks(0), so every
        ' group uses the same entry list.
        For k As Integer = 1 To _looks(0).NumDels
            If k = 1 And _looks(0).DelDesignFlag = 0 Then
                Continue For
            End If
            If k = 2 And _looks(0).DelDataFlag = 0 Then
                Continue For
            End If
            ' The header block is written on any pass where no entry has yet been counted, so it
            ' comes before the first row.
            If NDels1 = 0 Or DelCnt = 0 Then
                DelCnt = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1123558) + I.ToString(), 0, Report)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(I).InfoMaxVal(I), _decimalFormatA), 0, Report, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123657), 0, ListSamples.FormatNumberValue(_looks(I).InfoVal(I), _decimalFormatA), 0, Report, 3)
                ' The ratio is printed only when the maximum is positive, which avoids dividing by
                ' zero; for example, InfoVal 2.5 over InfoMaxVal 5 prints 0.5.
                If _looks(I).InfoMaxVal(I) > 0.0# Then
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123704), 0, ListSamples.FormatNumberValue(_looks(I).InfoVal(I) / _looks(I).InfoMaxVal(I), _decimalFormatB), 0, Report, 3)
                End If
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1123773), 0, ListSamples.FormatNumberValue(_looks(I).PPwr, _accumulatorFormat), 0, Report, 3)
                Dim LongArray() As String = {StringTable.ReadString(1123867), StringTable.ReadString(1123867), StringTable.ReadString(1123821)}
                Dim ShortArray() As String = {StringTable.ReadString(397575), StringTable.ReadString(294819), StringTable.ReadString(823362)}
                AutoReportModule.Invoke(LongArray(0), 0, LongArray(1), 0, LongArray(2), 0, Report)
                AutoReportModule.Invoke(ShortArray(0), 0, ShortArray(1), 0, ShortArray(2), 0, Report)
            End If
            ' Each pass gets a fresh eleven-slot array; only slots 1 to 3 are filled and passed
            ' on, and slot 0 stays empty.
            _rowValues = New Object(10) {}
            Dim NHead As Integer = 0
            If I > 0 Then
                Select Case k
                    Case 1
                        If _looks(0).DelDesignFlag <> 0 Then
                            NHead = NHead + 1
                            _rowValues(NHead) = StringTable.ReadString(602227)
                            NHead = NHead + 1
                            _rowValues(NHead) = ListSamples.FormatNumberValue(_looks(I).Del(k).Delta, _accumulatorFormat)
                            NHead = NHead + 1
                            _rowValues(NHead) = ListSamples.FormatNumberValue(_looks(I).CPwr(k), _accumulatorFormat)
                        End If
                        Exit Select
                    Case 2
                        If _looks(0).DelDataFlag <> 0 Then
                            NHead = NHead + 1
                            _rowValues(NHead) = StringTable.ReadString(201744)
                            NHead = NHead + 1
                            _rowValues(NHead) = ListSamples.FormatNumberValue(_looks(I).Del(k).Delta, _accumulatorFormat)
                            NHead = NHead + 1
                            _rowValues(NHead) = ListSamples.FormatNumberValue(_looks(I).CPwr(k), _accumulatorFormat)
                        End If
                        Exit Select
                    Case Else
                        If _looks(0).DelCustomFlag = 0 Then
                            Exit Select
                        End If
                        NHead = NHead + 1
                        ' Custom entries are numbered from 1, so k = 3 gets the suffix 1.
                        _rowValues(NHead) = StringTable.ReadString(1123867) + (k - 2).ToString()
                        NHead = NHead + 1
                        _rowValues(NHead) = ListSamples.FormatNumberValue(_looks(I).Del(k).Delta, _accumulatorFormat)
                        NHead = NHead + 1
                        _rowValues(NHead) = ListSamples.FormatNumberValue(_looks(I).CPwr(k), _accumulatorFormat)
                        Exit Select
                End Select
                ' NHead stays 0 when a custom entry is disabled, so that entry adds no row and is
                ' not counted.
                If NHead > 0 Then
                    NDels1 = NDels1 + 1
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, Report, "", 0)
                End If
            Else
                ' For group 0, each entry reaching this point is counted without writing a row.
                NDels1 = NDels1 + 1
            End If
        Next k
        AutoReportModule.AddFooterText(StringTable.ReadString(1127263), 0, Report, 0)
        ' The layout is applied once, after the footer, so it covers the whole section.
        AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

End Class
End Namespace
