' Writes the report block for one look: a title carrying the look number, a summary of count,
' total info, their ratio and the look's power, then one three-cell row per enabled comparison.
' ProcessPeriod reads the per-look records in _looks, takes its switch flags from look 0, and
' writes everything to _output through AutoReportModule. Any look index at or beyond _lookCount
' produces no output and leaves rowCount untouched. The caller receives the number of rows counted
' for the look through the ByRef rowCount.
Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanTSM



    Private Sub ProcessPeriod(ByVal lookIndex As Integer, ByRef rowCount As Integer)

        ' Indices from _lookCount upward fall through, so rowCount keeps whatever value the caller
        ' passed in.
        If lookIndex < _lookCount Then
            Dim delIndex As Integer
            Dim cellCount As Integer
            Dim combinations As Object
            Dim headerShown As Integer

            headerShown = 0
            ' rowCount is reset here, so the caller's value is discarded for every valid look.
            rowCount = 0

            _looks(lookIndex).BE.LoSpentCum(0) = 0
            combinations = Reporting.SpecialFunctions.CountCombinations(lookIndex, _lookCount - 1)
            cellCount = 0
            ' The first two comparison slots are fixed kinds, and slots 3 to NumDels are custom.
            ' Every on/off flag is read from look 0, so all looks list the same comparisons.
            For delIndex = 1 To _looks(0).NumDels

                If delIndex = 1 And _looks(0).DelDesignFlag = 0 Then Continue For

                If delIndex = 2 And _looks(0).DelDataFlag = 0 Then Continue For

                ' headerShown is set on the first pass and never cleared, so the summary is
                ' written when no row has been counted yet or on the first pass.
                If rowCount = 0 Or headerShown = 0 Then
                    headerShown = 1

                    Reporting.AutoReportModule.SetReportTitleOnly(CStr(Reporting.StringTable.ReadString(1123558)) & lookIndex.ToString, 0, _output)

                    ' Count
                    Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1119230), 0, Reporting.ListSamples.FormatNumberValue(_looks(lookIndex).InfoMaxVal(lookIndex), _maxValFormat), 0, _output, 3)

                    ' Total(Info)
                    Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1123657), 0, Reporting.ListSamples.FormatNumberValue(_looks(lookIndex).InfoVal(lookIndex), _maxValFormat), 0, _output, 3)

                    ' Info/Count
                    If _looks(lookIndex).InfoMaxVal(lookIndex) > 0 Then
                        Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1123704), 0, Reporting.ListSamples.FormatNumberValue((_looks(lookIndex).InfoVal(lookIndex) / _looks(lookIndex).InfoMaxVal(lookIndex)), _propsActFormat), 0, _output, 3)
                    End If

                    Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1123773), 0, Reporting.ListSamples.FormatNumberValue(_looks(lookIndex).PPwr, _outputFormat), 0, _output, 3)

                    ' These two calls write the column heading lines that sit above the three-cell
                    ' rows added further down.
                    Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(1123808), 0, Reporting.StringTable.ReadString(943570), 0, Reporting.StringTable.ReadString(1123821), 0, _output)
                    Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(397575), 0, Reporting.StringTable.ReadString(294819), 0, Reporting.StringTable.ReadString(1123844), 0, _output)


                End If


                ' A fresh 11-slot buffer is made for each comparison, but only slots 1 to 3
                ' (label, Delta, CPwr) are filled and passed on.
                _rowBuffer = New Object(10) {}
                cellCount = 0
                ' Comparison rows are built only for looks after look 0. Look 0 only adds to the
                ' count in the Else branch.
                If lookIndex > 0 Then
                    Select Case delIndex
                        Case 1
                            If _looks(0).DelDesignFlag = 0 Then Exit Select
                            cellCount = cellCount + 1
                            _rowBuffer(cellCount) = Reporting.StringTable.ReadString(602227)
                            cellCount = cellCount + 1
                            _rowBuffer(cellCount) = Reporting.ListSamples.FormatNumberValue(_looks(lookIndex).Del(delIndex).Delta, _outputFormat)
                            cellCount = cellCount + 1
                            _rowBuffer(cellCount) = Reporting.ListSamples.FormatNumberValue(_looks(lookIndex).CPwr(delIndex), _outputFormat)
                        Case 2
                            If _looks(0).DelDataFlag = 0 Then Exit Select
                            cellCount = cellCount + 1
                            _rowBuffer(cellCount) = Reporting.StringTable.ReadString(201744)
                            cellCount = cellCount + 1
                            _rowBuffer(cellCount) = Reporting.ListSamples.FormatNumberValue(_looks(lookIndex).Del(delIndex).Delta, _outputFormat)
                            cellCount = cellCount + 1
                            _rowBuffer(cellCount) = Reporting.ListSamples.FormatNumberValue(_looks(lookIndex).CPwr(delIndex), _outputFormat)
                        Case Else
                            If _looks(0).DelCustomFlag = 0 Then Exit Select
                            cellCount = cellCount + 1
                            ' Custom slots are renumbered from 1, so delIndex 4 gets the label
                            ' suffix "2".
                            _rowBuffer(cellCount) = Reporting.StringTable.ReadString(1123867) & (delIndex - 2).ToString
                            cellCount = cellCount + 1
                            _rowBuffer(cellCount) = Reporting.ListSamples.FormatNumberValue(_looks(lookIndex).Del(delIndex).Delta, _outputFormat)
                            cellCount = cellCount + 1
                            _rowBuffer(cellCount) = Reporting.ListSamples.FormatNumberValue(_looks(lookIndex).CPwr(delIndex), _outputFormat)
                    End Select

                    ' cellCount stays 0 when the matching flag sent the Select to Exit, so no
                    ' empty row is written and no row is counted.
                    If cellCount > 0 Then
                        rowCount = rowCount + 1

                        Reporting.AutoReportModule.AppendValues(_rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _output, "", 0)
                    End If
                Else
                    rowCount = rowCount + 1
                End If


            Next delIndex


            ' The footer and the layout call run once per look, after all rows, so the whole block
            ' is laid out together.
            Reporting.AutoReportModule.AddFooterText(Reporting.StringTable.ReadString(1123870), 0, _output, 0)

            Reporting.AutoReportModule.ApplyKeepTogetherLayout(_output, Reporting.MatrixPrintHelpers.Defaults.Center, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
        End If

    End Sub


End Class
End Namespace
