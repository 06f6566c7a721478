' Writes two tables into the shared Document: a per-term table with a summary row before and after
' it, and a step-by-step table built from the PoissonDetails entries. Both methods follow the same
' pattern. They write the section list, then write a title and fixed-text rows on the first pass
' of the loop only. Each row refills the shared _rowValues buffer and passes it to
' AutoReportModule.AppendValues, and one keep-together layout is applied to the finished block.
' Both derive the same dispersion figure from a row's LogLike, _dataSet.UpperBound and Alpha2 +
' Beta. PageNumber is reset to zero at the start of each method, and here it only controls when
' the title and fixed-text rows are written.
Namespace Reporting

    Partial Friend NotInheritable Class AnalysisState

        Private Sub WriteTermsPage()

            Dim TempRow As Integer
            Dim TempCol As Integer
            TempRow = 37
            TempCol = 37
            AutoReportModule.WriteSectionList(TempRow, TempCol, SectionCount, _sections)

            PageNumber = 0

            ' Rows run from 0 to NumTerms + 1: the first and last indices are summary rows, and
            ' 1..NumTerms index Terms directly, so Terms is read as 1-based here. With NumTerms =
            ' 3 that gives five rows: summary, three terms, summary.
            For DisplayMode = 0 To _dataSet.ModelKind.NumTerms + 1


                ' PageNumber is zeroed just before the loop and incremented on every pass, so the
                ' title and fixed-text rows are written once, above the first row.
                If PageNumber = 0 Then

                    AutoReportModule.ApplyRulerJustifications(_rulers(14), Document)
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(659456), 0, Document)

                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(990325), 0, StringTable.ReadString(990336), 0, Document)
                    AutoReportModule.Invoke(StringTable.ReadString(979698), 0, "", 0, StringTable.ReadString(980044), 0, StringTable.ReadString(990355), 0, StringTable.ReadString(990374), 0, Document)
                    AutoReportModule.Invoke(StringTable.ReadString(878435), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(868466), 0, StringTable.ReadString(979698), 0, StringTable.ReadString(990383), 0, Document)
                End If
                PageNumber = PageNumber + 1

                ' ReDim without Preserve resets every slot on each pass, so slot 6, which is never
                ' assigned, always prints as a blank column.
                ReDim _rowValues(6)

                ' The opening row pairs UpperBound with a dispersion of 0 and the full Scale as
                ' remainder. The closing row uses LowerBound and swaps those two, giving Scale
                ' then 0.
                If DisplayMode = 0 Then
                    _rowValues(1) = StringTable.ReadString(979808)
                    _rowValues(2) = _model.NumActiveXs
                    _rowValues(3) = ListSamples.FormatNumberValue(_dataSet.UpperBound, _formatStrings(6))
                    _rowValues(4) = ListSamples.FormatNumberValue(0#, _formatStrings(13))
                    _rowValues(5) = ListSamples.FormatNumberValue(_dataSet.Scale, _formatStrings(13))

                ElseIf DisplayMode = _dataSet.ModelKind.NumTerms + 1 Then
                    _rowValues(1) = StringTable.ReadString(979827)
                    ActiveXs = _model.NumActiveXs
                    _rowValues(2) = ActiveXs
                    _rowValues(3) = ListSamples.FormatNumberValue(_dataSet.LowerBound, _formatStrings(6))
                    _rowValues(4) = ListSamples.FormatNumberValue(_dataSet.Scale, _formatStrings(13))
                    _rowValues(5) = ListSamples.FormatNumberValue(0#, _formatStrings(13))


                Else
                    ActiveXs = _dataSet.ModelKind.Terms(DisplayMode).NumDF
                    _rowValues(1) = _dataSet.ModelKind.Terms(DisplayMode).NameCase
                    _rowValues(2) = ActiveXs
                    _rowValues(3) = ListSamples.FormatNumberValue(_dataSet.ModelKind.Terms(DisplayMode).LogLike, _formatStrings(6))
                    ' Dispersion is 1 - exp((2 / (Alpha2 + Beta)) * (UpperBound - LogLike)),
                    ' computed only when LogLike exceeds UpperBound. That keeps the exponent
                    ' negative and the result between 0 and 1; otherwise it is 0. Example: Alpha2
                    ' + Beta = 100, UpperBound = -50, LogLike = -40 gives exp(-0.2) ≈ 0.819, so
                    ' dispersion ≈ 0.181.
                    If _dataSet.UpperBound < _dataSet.ModelKind.Terms(DisplayMode).LogLike Then
                        PoissonDispersion = 1 - Math.Exp(2 / (_dataSet.Alpha2 + _dataSet.Beta) * (_dataSet.UpperBound - _dataSet.ModelKind.Terms(DisplayMode).LogLike))
                    Else
                        PoissonDispersion = 0
                    End If
                    _rowValues(4) = ListSamples.FormatNumberValue(PoissonDispersion, _formatStrings(13))
                    ' The remainder column is Scale minus this term's dispersion; for example,
                    ' Scale 1 with dispersion 0.181 leaves 0.819.
                    _rowValues(5) = ListSamples.FormatNumberValue(_dataSet.Scale - PoissonDispersion, _formatStrings(13))
                End If

                ' A name longer than _dataSet.Bandwidth characters is written alone through
                ' WriteCell, and its values are then appended with an empty first column. A
                ' shorter name shares one AppendValues call with its values.
                If Len(_rowValues(1)) > _dataSet.Bandwidth Then

                    AutoReportModule.WriteCell(_rowValues(1), 0, Document, 2, False, False, "", StringTable.ReadString(50523), 0)

                    AutoReportModule.AppendValues("", 0, _rowValues(2), 0, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, Document, "", 0)
                Else
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, Document, "", 0)
                End If

            Next DisplayMode

            ' Applied once, after all rows, so it covers the whole table; WritePoissonPage ends
            ' with the same call and arguments.
            AutoReportModule.ApplyKeepTogetherLayout(Document, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
        End Sub

        ''' <summary>
        ''' Writes one row per step from 1 to PoissonCount. When PoissonCount is 0 the loop body
        ''' never runs, so only the section list and the final layout are written.
        ''' </summary>
        Private Sub WritePoissonPage()

            PageNumber = 0

            AutoReportModule.WriteSectionList(15, 15, SectionCount, _sections)

            For PlotWidth = 1 To PoissonCount


                If PageNumber = 0 Then

                    ' Cancellation is polled only once, before the title, not on each row.
                    ChartHelpers.PollForCancel()
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(659279), 0, Document)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(990400) & CaptionText, 0, Document, 3)
                    AutoReportModule.ApplyRulerJustifications(_rulers(10), Document)
                    AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(990453), 0, "", 0, StringTable.ReadString(980044), 0, "", 0, StringTable.ReadString(990488), 0, "", 0, Document)
                    AutoReportModule.Invoke(StringTable.ReadString(829292), 0, StringTable.ReadString(856164), 0, StringTable.ReadString(980053), 0, StringTable.ReadString(980064), 0, StringTable.ReadString(868466), 0, StringTable.ReadString(656345), 0, StringTable.ReadString(856239), 0, StringTable.ReadString(856254), 0, Document)

                End If
                PageNumber = PageNumber + 1

                ReDim _rowValues(8)

                _rowValues(1) = PlotWidth

                ' Step 1 always gets its own label whatever its Action value; later steps are
                ' labelled by whether Action equals 1.
                If PlotWidth = 1 Then
                    _rowValues(2) = StringTable.ReadString(570179)

                ElseIf PoissonDetails(PlotWidth).Action = 1 Then
                    _rowValues(2) = StringTable.ReadString(490193)
                Else

                    _rowValues(2) = StringTable.ReadString(980071)

                End If

                _rowValues(3) = PoissonDetails(PlotWidth).NumTerms
                _rowValues(4) = PoissonDetails(PlotWidth).MX
                _rowValues(5) = ListSamples.FormatNumberValue(PoissonDetails(PlotWidth).LogLike, _formatStrings(6))

                ' Same dispersion formula and zero floor as the term rows in WriteTermsPage.
                If _dataSet.UpperBound < PoissonDetails(PlotWidth).LogLike Then
                    PoissonDispersion = 1 - Math.Exp(2 / (_dataSet.Alpha2 + _dataSet.Beta) * (_dataSet.UpperBound - PoissonDetails(PlotWidth).LogLike))
                Else
                    PoissonDispersion = 0
                End If

                _rowValues(6) = ListSamples.FormatNumberValue(PoissonDispersion, _formatStrings(13))

                ' Varin and VarOut index into Terms, and a value of 0 or less leaves the column
                ' blank because of the ReDim above. The VarOut column is filled only when Action
                ' is not 1.
                If PoissonDetails(PlotWidth).Varin > 0 Then _rowValues(7) = _dataSet.ModelKind.Terms(PoissonDetails(PlotWidth).Varin).NameCase
                If Not (PoissonDetails(PlotWidth).Action = 1) Then
                    If PoissonDetails(PlotWidth).VarOut > 0 Then _rowValues(8) = _dataSet.ModelKind.Terms(PoissonDetails(PlotWidth).VarOut).NameCase
                End If

                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), 0, _rowValues(6), ValuePrecision, _rowValues(7), 0, _rowValues(8), 0, Document, "", 0)


            Next PlotWidth

            AutoReportModule.ApplyKeepTogetherLayout(Document, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

        End Sub

    End Class

End Namespace
