' Writes two report tables for one look index into the shared _reportContext: a summary table of
' the looks up to that index, and a group table covering every look up to _lookCount. Each method
' puts a title carrying the look index and the column headings before its first row. It then fills
' the shared RowValues buffer from index 1 for each row, appends the row, and finally applies the
' keep-together layout to the block. Slot 0 of _looks holds design-level values, and the other
' slots hold per-look values. The rowCount argument returns how many rows were written.
Imports Reporting


Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanTNI

    ''' <summary>
    ''' Writes one row per look from 1 to lookIndex, so rowCount ends equal to lookIndex. If
    ''' lookIndex is below 1, the loop is skipped and only the layout call runs.
    ''' </summary>
    Private Sub WriteSummaryRows(ByVal lookIndex As Integer, ByRef rowCount As Integer)

        Dim Trt As Integer
        Dim e As Integer
        Dim bFirst As Integer

        rowCount = 0
        bFirst = 0

        For Trt = 1 To lookIndex
            ' Both conditions hold only on the first pass, so the title and heading row are
            ' written once, above the first data row.
            If rowCount = 0 Or bFirst = 0 Then
                bFirst = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1120993) & lookIndex.ToString, 0, _reportContext)
                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(181898), 0, StringTable.ReadString(1121064), 0, StringTable.ReadString(423047), 0, _reportContext)
            End If

            ' Reallocating clears every slot for each row. Slot 0 is never filled because e is
            ' incremented before each write.
            ReDim RowValues(10)
            e = 0
            e = e + 1
            RowValues(e) = Trt.ToString
            e = e + 1
            ' N1 is read from the current look's record at position Trt, while the mean, standard
            ' deviation and difference come from each earlier look's own record.
            RowValues(e) = ListSamples.FormatNumberValue(_looks(lookIndex).N1(Trt), "0")
            e = e + 1
            RowValues(e) = ListSamples.FormatNumberValue(_looks(Trt).M1.Mean, NumberFormat)
            e = e + 1
            RowValues(e) = ListSamples.FormatNumberValue(_looks(Trt).M1.StdDev, Sig1StgFormat)
            e = e + 1
            RowValues(e) = ListSamples.FormatNumberValue(_looks(Trt).Diff, NumberFormat)
            e = e + 1
            RowValues(e) = ListSamples.FormatNumberValue(_looks(Trt).Dif.StdDev, Sig1StgFormat)

            rowCount = rowCount + 1
            ' Passes six values, one for each of the six headings written above.
            AutoReportModule.AppendValues(RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, _reportContext, "", 0)
        Next Trt
        AutoReportModule.ApplyKeepTogetherLayout(_reportContext, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, _
            1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

    ''' <summary>
    ''' Loops over all _lookCount looks whatever lookIndex is, so rows after the current look are
    ''' written too, marked by the prefix in R.
    ''' </summary>
    Private Sub WriteGroupRow(ByVal lookIndex As Integer, ByRef rowCount As Integer)

        Dim Trt As Integer
        Dim ROCnd As Double
        Dim R As String
        Dim e As Integer
        Dim bFirst As Integer

        rowCount = 0
        bFirst = 0

        For Trt = 1 To _lookCount
            If rowCount = 0 Or bFirst = 0 Then
                bFirst = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1121083) & lookIndex.ToString, 0, _reportContext)
                ' The heading block shows the current look's max value, followed by design-level
                ' fields read from _looks(0).
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1119230), 0, ListSamples.FormatNumberValue(_looks(lookIndex).InfoMaxVal(lookIndex), MaxValFormat), 0, _reportContext, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1118624), 0, _looks(0).AltHypoStr, 0, _reportContext, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(814458), 0, _looks(0).Mean2Design.ToString, 0, _reportContext, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(734329), 0, _looks(0).NIM, 0, _reportContext, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(13457), 0, ListSamples.FormatNumberValue(LastValue, LastValueFormat), 0, _reportContext, 3)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(1121140), 0, "", 0, "", 0, _reportContext)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(1121193), 0, "", 0, StringTable.ReadString(1121230), 0, _reportContext)
                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(911476), 0, StringTable.ReadString(1121269), 0, StringTable.ReadString(911476), 0, StringTable.ReadString(1121269), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(181898), 0, StringTable.ReadString(847122), 0, _reportContext)
            End If

            ReDim RowValues(10)
            e = 0

            ' For lookIndex 2 of 4 looks, rows 3 and 4 get the prefix on the current-look columns,
            ' but not on the look number, the design proportion or ROCnd.
            If Trt > lookIndex Then
                R = StringTable.ReadString(195739)
            Else
                R = ""
            End If

            e = e + 1
            RowValues(e) = Trt.ToString

            e = e + 1
            RowValues(e) = ListSamples.FormatNumberValue(_looks(0).InfoPropsAct(Trt), PropsActFormat)
            ' On the last row of the final look, when _lookCount equals FinalGroup, this column
            ' shows the ratio of actual to design information, always prefixed. For example, 90 /
            ' 100 gives 0.9.
            If lookIndex = _lookCount And Trt = _lookCount And _lookCount = FinalGroup Then
                e = e + 1
                RowValues(e) = StringTable.ReadString(195739) & ListSamples.FormatNumberValue(_looks(_lookCount).InfoVal(_lookCount) / _looks(0).InfoVal(_lookCount), PropsActFormat)
            Else
                e = e + 1
                RowValues(e) = R & ListSamples.FormatNumberValue(_looks(lookIndex).InfoPropsAct(Trt), PropsActFormat)
            End If

            ' Starts from a value near the most negative Double, which is printed when the guard
            ' below fails.
            ROCnd = -1.7E+308
            If _looks(0).InfoMaxVal(Trt) > 0 And _looks(0).InfoPropsAct(Trt) >= 0 Then
                ' For example, a design proportion of 0.5 and a max of 200 for the current look
                ' give 100.
                ROCnd = _looks(0).InfoPropsAct(Trt) * _looks(0).InfoMaxVal(lookIndex)
            End If


            e = e + 1
            RowValues(e) = ListSamples.FormatNumberValue(ROCnd, MaxValFormat)
            e = e + 1
            RowValues(e) = R & ListSamples.FormatNumberValue(_looks(lookIndex).InfoVal(Trt), MaxValFormat)

            e = e + 1
            RowValues(e) = R & ListSamples.FormatNumberValue(_looks(lookIndex).N1(Trt), N1Format)
            e = e + 1
            RowValues(e) = R & ListSamples.FormatNumberValue(_looks(lookIndex).Sig1Stg(Trt), Sig1StgFormat)
            e = e + 1
            RowValues(e) = R & ListSamples.FormatNumberValue(_looks(lookIndex).df(Trt), DfFormat)
            rowCount = rowCount + 1
            ' Eight values, matching the eight headings in the last heading row.
            AutoReportModule.AppendValues(RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, RowValues(7), 0, RowValues(8), 0, _reportContext, "", 0)
        Next Trt

        ' Adds one footer for a look before the last, and another for the last look when it is
        ' FinalGroup; otherwise no footer is added.
        If lookIndex < _lookCount Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1121286), 0, _reportContext, 0)
        ElseIf lookIndex = _lookCount And _lookCount = FinalGroup Then
            AutoReportModule.AddFooterText(StringTable.ReadString(1121321), 0, _reportContext, 0)
        End If
        AutoReportModule.ApplyKeepTogetherLayout(_reportContext, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, _
            1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub


End Class
End Namespace
