' Builds two report tables from the stored look results and writes them to _output through
' AutoReportModule. Each method resets the caller's row counter Noht and writes a title and column
' header on its first pass. For each row it refills the shared _rowBuffer and appends it, then
' applies one layout call to the finished block. WriteSummaryBlock covers looks 1 to Hgt.
' WriteStatistics covers every look up to _lookCount, marks rows after Hgt, and chooses its footer
' from Hgt and _completedStages.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanTSM

#Region " Local Variables "

    ''' <summary>
    ''' Row scratch buffer shared by both methods. It is re-created before each row, so no cells
    ''' carry over from the row before, and cells start at index 1.
    ''' </summary>
    Private _rowBuffer As Object()

#End Region


#Region " One Sample Mean "


    ''' <summary>
    ''' Writes one row per look from 1 to Hgt, so Noht ends equal to Hgt. If Hgt is below 1, no
    ''' title or rows are written, but the layout is still applied.
    ''' </summary>
    Private Sub WriteSummaryBlock(ByVal Hgt As Integer, ByRef Noht As Integer)


        Dim i As Integer
        Dim xHead As Integer

        xHead = 0
        Noht = 0

        For i = 1 To Hgt

            ' True only on the first pass. After it, xHead is 1 and Noht has been incremented, so
            ' the header is written once.
            If Noht = 0 Or xHead = 0 Then
                xHead = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120993) & Hgt.ToString, 0, _output)
                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(181898), 0, StringTable.ReadString(1121064), 0, StringTable.ReadString(423047), 0, _output)
            End If
            ' ReDim 10 gives slots 0 to 10. Only slots 1 to 6 are filled and appended here.
            ReDim _rowBuffer(10)
            Dim j As Integer = 0
            ' Inside this With, only the count cell reads through _looks(Hgt) at index i. The
            ' mean, deviation and difference cells read look i's own entry.
            With _looks(Hgt)
                j += 1 : _rowBuffer(j) = i.ToString
                j += 1 : _rowBuffer(j) = ListSamples.FormatNumberValue(.N1(i), 0)
                j += 1 : _rowBuffer(j) = ListSamples.FormatNumberValue(_looks(i).M1.Mean, _numberFormat)
                j += 1 : _rowBuffer(j) = ListSamples.FormatNumberValue(_looks(i).M1.StdDev, _sig1StgFormat)
                j += 1 : _rowBuffer(j) = ListSamples.FormatNumberValue(_looks(i).Diff, _numberFormat)
                j += 1 : _rowBuffer(j) = ListSamples.FormatNumberValue(_looks(i).Dif.StdDev, _sig1StgFormat)
            End With
            Noht = Noht + 1
            AutoReportModule.AppendValues(_rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _output, "", 0)

        Next i

        ' Runs once after all rows, so the title, header and rows are laid out together as one
        ' block.
        AutoReportModule.ApplyKeepTogetherLayout(_output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1,
                    0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5,
                    0.25, 0.25, 0.25, 0.5, 0.5)

    End Sub


    ''' <summary>
    ''' Writes a row for every look from 1 to _lookCount, including looks after Hgt, so Noht ends
    ''' equal to _lookCount.
    ''' </summary>
    Private Sub WriteStatistics(ByVal Hgt As Integer, ByRef Noht As Integer)

        Dim xHead As Integer
        Dim StrDiff As String
        Dim i As Integer

        xHead = 0
        Noht = 0


        For i = 1 To _lookCount

            If Noht = 0 Or xHead = 0 Then
                xHead = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1121083) & Hgt.ToString, 0, _output)
                ' Header lines use design values from _looks(0), the maximum of look Hgt and
                ' _lastResult.
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(Hgt).InfoMaxVal(Hgt), _maxValFormat), 0, _output, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _output, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, _looks(0).Mean2Design.ToString, 0, _output, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734634), 0, _looks(0).NIM, 0, _output, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(_lastResult, _outputFormat), 0, _output, 3)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(1121140), 0, "", 0, "", 0, _output)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(1121193), 0, "", 0, StringTable.ReadString(1121230), 0, _output)
                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(911476), 0, StringTable.ReadString(1121269), 0, StringTable.ReadString(911476), 0,
                StringTable.ReadString(1121269), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(181898), 0, StringTable.ReadString(847122), 0, _output)

            End If
            ReDim _rowBuffer(10)

            Dim j As Integer = 0
            ' Rows after Hgt get this prefix on their cells drawn from _looks(Hgt). For example,
            ' with Hgt = 2 and _lookCount = 4, rows 3 and 4 are prefixed.
            If i > Hgt Then StrDiff = StringTable.ReadString(195739) Else StrDiff = ""

            j = j + 1 : _rowBuffer(j) = i.ToString
            j = j + 1 : _rowBuffer(j) = ListSamples.FormatNumberValue(_looks(0).InfoPropsAct(i), _propsActFormat)

            ' Applies only to the last row, when Hgt is the last look and all stages are complete.
            ' The cell then shows the ratio of the two final InfoVal entries, for example 90 / 100
            ' giving 0.9.
            If Hgt = _lookCount And i = _lookCount And _lookCount = _completedStages Then
                j = j + 1 : _rowBuffer(j) = StringTable.ReadString(195739) & ListSamples.FormatNumberValue(_looks(_lookCount).InfoVal(_lookCount) / _looks(0).InfoVal(_lookCount), _propsActFormat)

            Else
                j = j + 1 : _rowBuffer(j) = StrDiff & ListSamples.FormatNumberValue(_looks(Hgt).InfoPropsAct(i), _propsActFormat)

            End If

            ' This very large negative value is what gets formatted when the guard below fails.
            Dim iLiNoht As Double = -1.7E+308
            ' The guard checks look i's maximum but multiplies by InfoMaxVal(Hgt). With a
            ' proportion of 0.5 and a maximum of 200, the cell shows 100.
            If CType(_looks(0).InfoMaxVal(i), Double) > 0.0# And CType(_looks(0).InfoPropsAct(i), Double) >= 0.0# Then
                iLiNoht = _looks(0).InfoPropsAct(i) * _looks(0).InfoMaxVal(Hgt)

            End If
            j = j + 1 : _rowBuffer(j) = ListSamples.FormatNumberValue(iLiNoht, _maxValFormat)
            j = j + 1 : _rowBuffer(j) = StrDiff & ListSamples.FormatNumberValue(_looks(Hgt).InfoVal(i), _maxValFormat)
            j = j + 1 : _rowBuffer(j) = StrDiff & ListSamples.FormatNumberValue(_looks(Hgt).N1(i), _n1Format)
            j = j + 1 : _rowBuffer(j) = StrDiff & ListSamples.FormatNumberValue(_looks(Hgt).Sig1Stg(i), _sig1StgFormat)
            j = j + 1 : _rowBuffer(j) = StrDiff & ListSamples.FormatNumberValue(_looks(Hgt).df(i), _dfFormat)
            Noht = Noht + 1


            ' Eight cells, so slots 7 and 8 are used here, unlike the summary table.
            AutoReportModule.AppendValues(_rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0,
                            _rowBuffer(5), 0, _rowBuffer(6), 0, _rowBuffer(7), 0, _rowBuffer(8), 0, _output, "", 0)

        Next i

        ' No footer is written when Hgt equals _lookCount but stages are incomplete, or when Hgt
        ' exceeds _lookCount.
        If Hgt < _lookCount Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1121286), 0, _output, 0)

        ElseIf Hgt = _lookCount And _lookCount = _completedStages Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1121321), 0, _output, 0)

        End If

        AutoReportModule.ApplyKeepTogetherLayout(_output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1,
                        0.25, 0.5, 1, 0.5, 0.5,
                        0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

    End Sub

#End Region


End Class
End Namespace
