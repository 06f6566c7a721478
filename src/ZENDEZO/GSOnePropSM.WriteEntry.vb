' Writes one look's block of the report into the shared output buffer. The block is a header with
' the look's info values and power, then a three-column row for each delta enabled by look 0's
' flags, then a footer and a keep-together layout. Look 0 supplies the delta count and the enable
' flags for every look, while the row values come from the look being written. The caller gets
' back, through delCount, how many deltas were counted.
Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePropSM

    Private Sub WriteEntry(ByVal lookIndex As Integer, ByRef delCount As Integer)
        ' An index at or past _lookCount writes nothing and returns before delCount is reset, so
        ' the caller's value is left as it was.
        If lookIndex >= _lookCount Then Exit Sub
        Dim paramsPerLine As Integer : Dim colCount As Integer : Dim headerDone As Integer
        Dim delIndex As Integer : Dim combinations As Object
        Dim titles() As String : Dim subtitles() As String
        delCount = 0 'Initializes the number of dels.
        _looks(lookIndex).BE.LoSpentCum(0) = 0 'Initializes LoSpentCum(0) to zero.
        combinations = Reporting.SpecialFunctions.CountCombinations(lookIndex, _lookCount - 1)
        paramsPerLine = 0
        ' The number of deltas and the design, data and custom flags are always read from look 0,
        ' so every look is laid out with the same rows.
        For delIndex = 1 To _looks(0).NumDels
            If delIndex = 1 And _looks(0).DelDesignFlag = 0 Then Continue For
            If delIndex = 2 And _looks(0).DelDataFlag = 0 Then Continue For
            ' Because this is an Or, the header is written on the first delta that is not skipped,
            ' and again on any later pass while delCount is still zero.
            If delCount = 0 Or headerDone = 0 Then
                headerDone = 1
                Reporting.AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(1123558) + lookIndex.ToString, 0, _outputBuffer)
                Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1119230), 0, Reporting.ListSamples.FormatNumberValue(_looks(lookIndex).InfoMaxVal(lookIndex), _infoFormat), 0, _outputBuffer, 3)
                Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1123657), 0, Reporting.ListSamples.FormatNumberValue(_looks(lookIndex).InfoVal(lookIndex), _infoFormat), 0, _outputBuffer, 3)
                ' The ratio line is written only when the maximum is positive, which keeps a zero
                ' maximum from being used as a divisor.
                If _looks(lookIndex).InfoMaxVal(lookIndex) > 0.0# Then
                    Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1123704), 0, Reporting.ListSamples.FormatNumberValue(_looks(lookIndex).InfoVal(lookIndex) / _looks(lookIndex).InfoMaxVal(lookIndex), _propsActFormat), 0, _outputBuffer, 3)
                End If
                Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1123773), 0, Reporting.ListSamples.FormatNumberValue(_looks(lookIndex).PPwr, _displayFormat), 0, _outputBuffer, 3)
                titles = New String() {Reporting.StringTable.ReadString(1123808), Reporting.StringTable.ReadString(943570), Reporting.StringTable.ReadString(1123821)}
                subtitles = New String() {Reporting.StringTable.ReadString(397575), Reporting.StringTable.ReadString(294819), Reporting.StringTable.ReadString(1123844)}
                Reporting.AutoReportModule.Invoke(titles(0), 0, titles(1), 0, titles(2), 0, _outputBuffer)
                Reporting.AutoReportModule.Invoke(subtitles(0), 0, subtitles(1), 0, subtitles(2), 0, _outputBuffer)
            End If
            ' The row buffer is reallocated on each pass, so values from the previous delta cannot
            ' leak into this row. Only slots 1 to 3 are filled.
            ReDim _rowValues(10)
            colCount = 0
            ' Look 0 gets no delta rows, but each delta that is not skipped still counts. After
            ' its first pass, delCount is above zero and the header is not repeated.
            If lookIndex > 0 Then
                Select Case delIndex
                    Case 1
                        If _looks(0).DelDesignFlag <> 0 Then
                            colCount = colCount + 1
                            _rowValues(colCount) = Reporting.StringTable.ReadString(602227)
                            colCount = colCount + 1
                            _rowValues(colCount) = Reporting.ListSamples.FormatNumberValue(_looks(lookIndex).Del(delIndex).Delta, _displayFormat)
                            colCount = colCount + 1
                            _rowValues(colCount) = Reporting.ListSamples.FormatNumberValue(_looks(lookIndex).CPwr(delIndex), _displayFormat)
                        End If
                    Case 2
                        If _looks(0).DelDataFlag <> 0 Then
                            colCount = colCount + 1
                            _rowValues(colCount) = Reporting.StringTable.ReadString(201744)
                            colCount = colCount + 1
                            _rowValues(colCount) = Reporting.ListSamples.FormatNumberValue(_looks(lookIndex).Del(delIndex).Delta, _displayFormat)
                            colCount = colCount + 1
                            _rowValues(colCount) = Reporting.ListSamples.FormatNumberValue(_looks(lookIndex).CPwr(delIndex), _displayFormat)
                        End If
                    Case Else
                        ' Deltas 1 and 2 were already skipped above when their flags are zero.
                        ' This check is the only one here that can leave a row empty.
                        If _looks(0).DelCustomFlag <> 0 Then
                            colCount = colCount + 1
                            ' Custom deltas are numbered from the third delta onward, for example
                            ' delIndex 3 is labelled with suffix 1.
                            _rowValues(colCount) = Reporting.StringTable.ReadString(1123867) + (delIndex - 2).ToString
                            colCount = colCount + 1
                            _rowValues(colCount) = Reporting.ListSamples.FormatNumberValue(_looks(lookIndex).Del(delIndex).Delta, _displayFormat)
                            colCount = colCount + 1
                            _rowValues(colCount) = Reporting.ListSamples.FormatNumberValue(_looks(lookIndex).CPwr(delIndex), _displayFormat)
                        End If
                End Select

                ' A row is emitted and counted only when one of the cases filled its columns.
                If colCount > 0 Then
                    delCount = delCount + 1
                    Reporting.AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _outputBuffer, "", 0)
                End If
            Else
                delCount = delCount + 1
            End If
        Next
        ' The footer and the layout are applied even when no delta row was written.
        Reporting.AutoReportModule.AddFooterText(Reporting.StringTable.ReadString(1127263), 0, _outputBuffer, 0)
        Reporting.AutoReportModule.ApplyKeepTogetherLayout(_outputBuffer, Reporting.MatrixPrintHelpers.Defaults.Center, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0#, 0.25#, 0.5#, 1, 0.5#, 0.5#, 0.5#, 0.5#, 0.25#, 0.25#, 0.25#, 0.5#, 0.5#)
    End Sub
End Class
End Namespace
