' Part of PanelReportWriter that writes regression diagnostics: each routine first notes its
' section in the panel's notes box, then sends headers and rows to AutoReportModule using labels
' read from StringTable. BuildRegressionReport writes one row for the full model and one row per
' indexed predictor. BuildMatrixReport fills a four-column eigenvalue table and hands it to
' FillMatrixTable. It reads its values from the shared _model and keeps its working state in class
' fields (_currentIndex, _rowValues, Grid, LastIndex), so each routine refills or resets them
' before use. WriteHeader sets its own tab ruler and writes a title and two header rows.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Friend NotInheritable Class PanelReportWriter

    Private Sub BuildRegressionReport()
        With _panelForm
            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(887587))
        End With
        PassCounter = 0
        _model.df = _model.N - _model.NAX - 1
        ' The loop runs NAX + 1 times, and Indices maps each pass to a model column, where index 0
        ' stands for the full model.
        For _loopIndex = 0 To _model.NAX
            '
            _currentIndex = _model.Indices(_loopIndex)
            ' PassCounter starts at zero, so the title and the four header rows are written only
            ' on the first pass.
            If PassCounter = 0 Then
                '
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(887587), 0, HeaderInfo)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(990325), 0, HeaderInfo)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1042865), 0, StringTable.ReadString(1268811), 0, HeaderInfo)
                AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(1268838), 0, "", 0, "", 0, StringTable.ReadString(1268885), 0, StringTable.ReadString(1268910), 0, HeaderInfo)
                AutoReportModule.Invoke(StringTable.ReadString(1211891), 0, StringTable.ReadString(656345), 0, StringTable.ReadString(864032), 0, StringTable.ReadString(887518), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1211952), 0, HeaderInfo)
            End If
            PassCounter += 1
            ' Reallocating clears all slots, so any column this row does not fill stays empty
            ' instead of keeping the previous row's value.
            ReDim _rowValues(6)
            If _currentIndex = 0 Then
                _rowValues(2) = ListSamples.FormatNumberValue(_model.RSquare, _model.Fmt(2))
                _rowValues(3) = ListSamples.FormatNumberValue(_model.MSE, _model.Fmt(6))
                _rowValues(1) = StringTable.ReadString(887566)
            Else
                _rowValues(1) = _model.Mdl.XLab(_currentIndex)
                ' Columns 2 to 6 are filled only when SignOf returns 0; otherwise the row carries
                ' just its label.
                If SpecialFunctions.SignOf(_model.Mat.LastSS(_currentIndex)) = 0 Then
                    ' With SSModel = 80, LastSS = 20 and SSTotal = 100, this gives (80 - 20) / 100
                    ' = 0.6.
                    _rowValues(2) = ListSamples.FormatNumberValue((_model.SSModel - _model.Mat.LastSS(_currentIndex)) / _model.SSTotal, _model.Fmt(2))
                    ' With the same figures and df + 1 = 20, this gives (100 - 80 + 20) / 20 = 2.
                    _rowValues(3) = ListSamples.FormatNumberValue((_model.SSTotal - _model.SSModel + _model.Mat.LastSS(_currentIndex)) / (_model.df + 1), _model.Fmt(6))
                    If _model.MSE > 0 Then
                        _rowValues(4) = ListSamples.FormatNumberValue((_model.NAX - 1) + _model.Mat.TvBeta(_currentIndex) * _model.Mat.TvBeta(_currentIndex), _model.Fmt(12))
                    End If
                    _rowValues(5) = ListSamples.FormatNumberValue(_model.Mat.TpBeta(_currentIndex), _model.Fmt(8))
                    If _model.Mat.VarianceInflation(_currentIndex) > 0 Then
                        ' The guard keeps the division away from zero or negative values; for
                        ' example, VarianceInflation = 4 gives 1 - 0.25 = 0.75.
                        _rowValues(6) = ListSamples.FormatNumberValue(1 - 1 / _model.Mat.VarianceInflation(_currentIndex), _model.Fmt(8))
                    End If
                End If
            End If
            AutoReportModule.AddModelRow(6, _model.SkipChars, _rowValues, _rowCount, HeaderInfo)
        Next _loopIndex
        AutoReportModule.ApplyKeepTogetherLayout(HeaderInfo, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, _Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
    End Sub

    Private Sub BuildMatrixReport()
        With _panelForm
            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1268931))
        End With
        '
        GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + _model.NAX1
        MatrixPrintHelpers.ResetPrintOptions(MatrixPrinter)
        MatrixPrinter.Page = HeaderInfo.Ptt
        ' Mode 1 tabulates the NAX values from CorrEv, and any other mode tabulates NAX + 1 values
        ' from CrossProductEigenvalues.
        If ReportMode = 1 Then
            LastIndex = _model.NAX
            MatrixPrinter.SectionTitle = StringTable.ReadString(887636)
            AutoReportModule.WriteSectionList(86, 73, RulerCount, Sections)
        Else
            MatrixPrinter.SectionTitle = Labels2(160)
            AutoReportModule.WriteSectionList(87, 160, RulerCount, Sections)
            LastIndex = _model.NAX + 1
        End If
        MatrixPrinter.NumRows = LastIndex
        MatrixPrinter.Dbl = _rowCount
        MatrixPrinter.NumColumns = 4
        MatrixPrinter.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
        MatrixPrinter.MaxColumns = 4
        MatrixPrinter.ColFormat(1) = _model.Fmt(3)
        MatrixPrinter.ColFormat(2) = _model.Fmt(7)
        MatrixPrinter.ColFormat(3) = _model.Fmt(7)
        MatrixPrinter.ColFormat(4) = _model.Fmt(7)
        'Set number of header rows
        MatrixPrinter.NumHeaders = 2
        MatrixPrinter.BoldHeaders = True
        MatrixPrinter.UnderlineHeaders = True
        MatrixPrinter.MatFormat = 1
        Dim r As Reporting2.RulerType
        ' One ruler is built here and shared by the label rows and the data rows, so both line up
        ' on the same tabs.
        AutoReportModule.SetTabs(r, 7, 0.5, 1.75, 2.75, 3.75, 4.75, 5.5, 6.5, 0, 1, 1, 1, 1, 1, 1)
        MatrixPrinter.LabelRuler = r
        MatrixPrinter.DataRuler = r
        MatrixPrinter.CornerText2 = StringTable.ReadString(834490)
        '
        'Column headings
        ReDim Lines(4)
        ReDim ColumnLabels(4)
        Lines(2) = StringTable.ReadString(847127)
        Lines(3) = StringTable.ReadString(828412)
        Lines(4) = StringTable.ReadString(877287)
        '
        ColumnLabels(1) = StringTable.ReadString(830955)
        ColumnLabels(2) = StringTable.ReadString(830375)
        ColumnLabels(3) = StringTable.ReadString(830375)
        ColumnLabels(4) = StringTable.ReadString(132686)
        '
        ReDim IndexLabels(LastIndex)
        ReDim Grid(LastIndex, 4)
        '
        EigenvalueTotal = 0
        ' The total must be summed first because the percentage columns in the next loop divide by
        ' it.
        For _currentIndex = 1 To LastIndex
            If ReportMode = 1 Then
                EigenvalueTotal += _model.Mat.CorrEv(_currentIndex)
            Else
                EigenvalueTotal += _model.Mat.CrossProductEigenvalues(_currentIndex)
            End If
        Next _currentIndex
        ' Baseline holds the running sum of percentages for column 3, and Slope holds the largest
        ' ratio, starting at 1.
        Baseline = 0
        Slope = 1
        ' Example: eigenvalues 3, 1 and 0.5 sum to 4.5. The percentages are 66.67, 22.22 and
        ' 11.11, the cumulative column is 66.67, 88.89 and 100, and the ratios are 1, 3 and 6, so
        ' Slope ends at 6.
        For _currentIndex = 1 To LastIndex
            IndexLabels(_currentIndex) = Format(_currentIndex)
            If ReportMode = 1 Then
                Grid(_currentIndex, 1) = _model.Mat.CorrEv(_currentIndex)
            Else
                Grid(_currentIndex, 1) = _model.Mat.CrossProductEigenvalues(_currentIndex)
            End If
            ' When the total is not positive, columns 2 and 3 keep their zero default from the
            ' ReDim.
            If EigenvalueTotal > 0 Then
                Grid(_currentIndex, 2) = Grid(_currentIndex, 1) / EigenvalueTotal * 100
                Baseline += Grid(_currentIndex, 2)
                Grid(_currentIndex, 3) = Baseline
            End If
            If Grid(_currentIndex, 1) > 0 Then
                Grid(_currentIndex, 4) = Grid(1, 1) / Grid(_currentIndex, 1)
            Else
                ' A zero or negative eigenvalue gets this fixed ratio, which on its own pushes
                ' Slope into the 1000-or-more branch below.
                Grid(_currentIndex, 4) = 9999.9999
            End If
            If Grid(_currentIndex, 4) > Slope Then
                Slope = Grid(_currentIndex, 4)
            End If
        Next _currentIndex
        ' The footer text is picked by the largest ratio, using thresholds of 1000 and 100; the 6
        ' from the example above falls to the last branch.
        If Slope >= 1000 Then
            MatrixPrinter.BottomInfo1_1 = StringTable.ReadString(877663)
        ElseIf Slope >= 100 Then
            MatrixPrinter.BottomInfo1_1 = StringTable.ReadString(877507)
        Else
            MatrixPrinter.BottomInfo1_1 = StringTable.ReadString(877361)
        End If
        AutoReportModule.FillMatrixTable(0, MatrixPrinter, Grid, IndexLabels, Lines, ColumnLabels, HeaderInfo, MatrixPrintHelpers.Defaults.Center)
    End Sub

    Private Sub WriteHeader(REx As String)
        Dim r As Reporting2.RulerType
        ' This ruler uses its own tab positions, separate from the one in BuildMatrixReport, and
        ' is applied to HeaderInfo right after the title is set.
        AutoReportModule.SetTabs(r, 7, 0.5, 3.1, 3.2, 5.35, 6.7, 6.75, 7, 0, 1, 0, 0, 1, 1, 1)
        AutoReportModule.SetReportTitleOnly(REx, 0, HeaderInfo)
        AutoReportModule.ApplyRulerJustifications(r, HeaderInfo)
        AutoReportModule.Invoke(StringTable.ReadString(954292), 0, "", 0, "", 0, StringTable.ReadString(954345), 0, HeaderInfo)
        AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(837840), 0, StringTable.ReadString(244252), 0, StringTable.ReadString(954416), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, HeaderInfo)
    End Sub
End Class
End Namespace
