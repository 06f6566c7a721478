' Writes one report table with a row per active X of the model: its label, its estimate B, a band
' of B minus and plus the data set's Slope times the square root of that X's variance diagonal,
' and the exponentials of those three values. Headings are written only before the first row,
' because PageNumber is reset here and raised after each pass. Exponentials are capped, so large
' values show a fixed string instead of a huge number. A keep-together layout is applied once all
' rows are written.
Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class AnalysisState


    Private Sub BuildReport()
        PageNumber = 0
        Dim Row As Integer
        Dim Col As Integer
        Row = 7
        Col = 7
        ' Row and Col both start at 7 and are passed in before any table output.
        AutoReportModule.WriteSectionList(Row, Col, SectionCount, _sections)


        ' ScaleX is the natural log of 10000, about 9.21, the point past which Exp would exceed
        ' the cap.
        ScaleX = Log(10000)

        For PlotWidth = 1 To _model.NumActiveXs

            ' This is true only on the first pass, so the title and the three heading rows appear
            ' once.
            If PageNumber = 0 Then

                ChartHelpers.PollForCancel()

                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(669322), 0, Document)


                AutoReportModule.ApplyRulerJustifications(_rulers(5), Document)

                'Column Headings

                AutoReportModule.Invoke("", 0, StringTable.ReadString(204492), 0, StringTable.ReadString(991094) & _dataSet.ProjectName & StringTable.ReadString(991125), 0, "", 0, StringTable.ReadString(911510), 0, StringTable.ReadString(991094) & _dataSet.ProjectName & StringTable.ReadString(991125), 0, "", 0, Document)


                AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(991150), 0, "", 0, StringTable.ReadString(850397), 0, StringTable.ReadString(991189), 0, "", 0, Document)


                AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(978468), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(991081), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, Document)

            End If

            PageNumber = PageNumber + 1

            ' Index 0 is left unused, and slots 1 to 7 match the seven table columns.
            ReDim _rowValues(7)
            _rowValues(1) = StringTable.ReadString(2942) & PlotWidth & StringTable.ReadString(437982) & _dataSet.ModelKind.df(_model.XDNum(PlotWidth)).Label
            _rowValues(2) = ListSamples.FormatNumberValue(_model.B(PlotWidth), _formatStrings(1))

            'Calculate Statistics
            AxisMax = Sqrt(Abs(_model.Var(PlotWidth, PlotWidth)))

            ' For example, B = 0.5, Var = 0.04 and Slope = 1.96 give a square root of 0.2, so
            ' UpperBound is 0.108 and Tolerance is 0.892.
            UpperBound = _model.B(PlotWidth) - _dataSet.Slope * AxisMax
            Tolerance = _model.B(PlotWidth) + _dataSet.Slope * AxisMax

            _rowValues(3) = ListSamples.FormatNumberValue(UpperBound, _formatStrings(1))
            _rowValues(4) = ListSamples.FormatNumberValue(Tolerance, _formatStrings(1))
            ' For that example, Exp gives about 1.649, 1.114 and 2.440, and any value at or above
            ' ScaleX is set to exactly 10000 instead.
            If _model.B(PlotWidth) < ScaleX Then
                StdError = Exp(_model.B(PlotWidth))
            Else
                StdError = 10000
            End If
            If UpperBound < ScaleX Then
                Coefficient = Exp(UpperBound)
            Else
                Coefficient = 10000
            End If
            If Tolerance < ScaleX Then
                Deviance = Exp(Tolerance)
            Else
                Deviance = 10000
            End If


            ' Exp stays below 10000 when its argument is below ScaleX, so 10000 here marks a
            ' capped value, which is printed as a fixed string.
            If StdError = 10000 Then
                _rowValues(5) = StringTable.ReadString(980370)
            Else
                _rowValues(5) = ListSamples.FormatNumberValue(StdError, _formatStrings(7))
            End If
            If Coefficient = 10000 Then
                _rowValues(6) = StringTable.ReadString(980370)
            Else
                _rowValues(6) = ListSamples.FormatNumberValue(Coefficient, _formatStrings(7))
            End If
            If Deviance = 10000 Then
                _rowValues(7) = StringTable.ReadString(980370)
            Else
                _rowValues(7) = ListSamples.FormatNumberValue(Deviance, _formatStrings(7))
            End If


            ' A label longer than Bandwidth gets its own line, and the numbers follow on the next
            ' line with an empty first column.
            If Len(_rowValues(1)) > _dataSet.Bandwidth Then
                AutoReportModule.WriteCell(_rowValues(1), 0, Document, 2, False, False, "", StringTable.ReadString(50523), 0)
                AutoReportModule.AppendValues("", 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _rowValues(7), ValuePrecision, Document, "", 0)

            Else ' Put variable name and results on same line
                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _rowValues(7), ValuePrecision, Document, "", 0)
            End If

        Next PlotWidth

        ' This runs after the loop, so it covers the whole table; with no active Xs, only the
        ' section list and this layout are written.
        AutoReportModule.ApplyKeepTogetherLayout(Document, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

    End Sub


End Class
End Namespace
