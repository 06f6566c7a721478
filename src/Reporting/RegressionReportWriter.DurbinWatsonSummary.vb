' Writes three regression report sections from the fitted model held in _modelResult: a
' serial-correlation table followed by a Durbin-Watson block, a per-term table of count, mean,
' standard deviation and range, and a matrix table over the used observations. Each routine first
' appends a heading line to the panel's notes box and registers its section through
' AutoReportModule.WriteSectionList. It then builds rows that accumulate in the shared
' _headerState. The fields _termNumber, _doubleFlag, _rulers and _labels are shared by all three
' routines, with _termNumber reused as each loop counter.
Imports System.Math
Imports ZENDEZO

Namespace Reporting
Partial Friend NotInheritable Class RegressionReportWriter


    ''' <summary>
    ''' When N exceeds GlobalSettings.MaximumRowHeight, the routine stops after the title, so the
    ''' Durbin-Watson values appear only when N is within that limit.
    ''' </summary>
    Private Sub FillSerialAndDurbinWatson()
        '***********************************************************************************************
        'Create table of serial correlations.
        '***********************************************************************************************
        With _panel
            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1270145))
            AutoReportModule.WriteSectionList(154, 129, _lineCount, _sections)
            Call ModelBuilder2.ResetRulers(13, 0, _headerState, _rulers, _labels, _modelResult)
            ' Lays out 24 serial correlations as eight rows of three index/value pairs read down
            ' the columns; row 3, for example, shows entries 3, 11 and 19.
            For _termNumber = 1 To 8
                AutoReportModule.AppendValues(_termNumber, _doubleFlag, ListSamples.FormatNumberValue(_modelResult.Mat.SerialCorr(_termNumber), _modelResult.FmtCorr), _doubleFlag, _termNumber + 8, _doubleFlag, ListSamples.FormatNumberValue(_modelResult.Mat.SerialCorr(_termNumber + 8), _modelResult.FmtCorr), _doubleFlag, _termNumber + 16, _doubleFlag, ListSamples.FormatNumberValue(_modelResult.Mat.SerialCorr(_termNumber + 16), _modelResult.FmtCorr), _doubleFlag, _headerState, "", 0)
            Next _termNumber
            _noteText = GlobalSettings.EmptyValue
            ' The note value is 2 divided by the square root of the nonmissing residual count, so
            ' 100 residuals give 0.2. With no such residuals the note keeps
            ' GlobalSettings.EmptyValue and Sqrt is never applied to zero.
            If _modelResult.NumNoMissResid > 0 Then _noteText = ListSamples.FormatNumberValue(2 / Sqrt(_modelResult.NumNoMissResid), StringTable.ReadString(917582))
            AutoReportModule.AddBottomInfo1Parts(_labels(131) & StringTable.ReadString(50523) & _noteText & StringTable.ReadString(201514), 0, _headerState, 0)
        End With
        AutoReportModule.ApplyKeepTogetherLayout(_headerState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
        Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1160151), 0, _headerState)
        ' DW.MaxN is stored before the size check, so it is set even when the test output is
        ' skipped.
        _modelResult.DW.MaxN = GlobalSettings.MaximumRowHeight
        If _modelResult.DW.MaxN < _modelResult.N Then
            ' A blank line and then a message holding the limit and N replace the test output. The
            ' layout is applied here because the exit bypasses the closing layout at the end.
            AutoReportModule.AppendFormattedNumber("", 0, _headerState, 3)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1160234) & GlobalSettings.MaximumRowHeight & StringTable.ReadString(1160339) & _modelResult.N, 0, _headerState, 3)
            AutoReportModule.ApplyKeepTogetherLayout(_headerState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
            Exit Sub
        End If

        ' The design matrix is filled only on the path where N is within the limit, just before
        ' DW, PosProb and NegProb are read.
        Call SolverRoutines.FillDesignMatrix(0, _modelResult)
        AutoReportModule.ApplyRulerJustifications(_rulers(26), _headerState)
        AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1160625), 0, _headerState)
        AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(1160664), 0, _headerState)
        AutoReportModule.AppendValues(StringTable.ReadString(888732), 0, ListSamples.FormatNumberValue(_modelResult.DW.DW, _modelResult.FmtPr), _doubleFlag, _headerState, "", 0)
        ' A negative probability gets a blank label. Both the positive-side and negative-side
        ' probabilities are judged against AlphaAssumptions.
        If _modelResult.DW.PosProb < 0 Then
            _frequencyLabel = ""
        ElseIf _modelResult.DW.PosProb < _modelResult.AlphaAssumptions Then
            _frequencyLabel = StringTable.ReadString(202321)
        Else
            _frequencyLabel = StringTable.ReadString(202328)
        End If
        AutoReportModule.AppendValues(StringTable.ReadString(1160695), 0, ListSamples.FormatNumberValue(_modelResult.DW.PosProb, _modelResult.FmtPr), _doubleFlag, _frequencyLabel, 0, _headerState, "", 0)
        ' The same three-way rule is applied again, reusing _frequencyLabel after the positive row
        ' has been written with it.
        If _modelResult.DW.NegProb < 0 Then
            _frequencyLabel = ""
        ElseIf _modelResult.DW.NegProb < _modelResult.AlphaAssumptions Then
            _frequencyLabel = StringTable.ReadString(202321)
        Else
            _frequencyLabel = StringTable.ReadString(202328)
        End If
        AutoReportModule.AppendValues(StringTable.ReadString(1160776), 0, ListSamples.FormatNumberValue(_modelResult.DW.NegProb, _modelResult.FmtPr), _doubleFlag, _frequencyLabel, 0, _headerState, "", 0)
        ' Column 3 is switched to left justification before the closing layout is applied.
        Call AutoReportModule.SetColumnJustificationAt(3, MatrixPrintHelpers.Defaults.Left, _headerState)
        AutoReportModule.ApplyKeepTogetherLayout(_headerState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
    End Sub


    ''' <summary>
    ''' Writes one row per term from 1 to MC, each with six cells: label, N, mean, standard
    ''' deviation, minimum and maximum.
    ''' </summary>
    Private Sub AppendMeanStatistics()
        With _panel
            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(579115))
            AutoReportModule.WriteSectionList(144, 6, _lineCount, _sections)
            ' _headerWritten counts written rows, so the rulers are reset only before the first
            ' row.
            _headerWritten = 0
            For _termNumber = 1 To _modelResult.MC
                ' Re-dimensioning for each term gives every row a fresh array, so no cell carries
                ' over from the previous term.
                ReDim _rowValues2(6)
                If _headerWritten = 0 Then Call ModelBuilder2.ResetRulers(10, 0, _headerState, _rulers, _labels, _modelResult)
                _rowValues2(1) = _modelResult.Mdl.XLab(_termNumber)
                _rowValues2(2) = _modelResult.N
                _rowValues2(3) = ListSamples.FormatNumberValue(_modelResult.Mat.Mean(_termNumber), _modelResult.FmtMean)
                ' IR and IC map the term's diagonal position to the row and column of ScaledMatrix
                ' that holds the value used for its spread.
                _groupIndex = _modelResult.IR(_termNumber, _termNumber)
                _sortOrder = _modelResult.IC(_termNumber, _termNumber)
                ' The standard deviation is Sqrt(value / (N - 1)), so a value of 36 with N = 10
                ' gives Sqrt(4) = 2. A non-positive value, or N of 1 or less, stores -1.7E+308 in
                ' that cell instead.
                If _modelResult.Mat.ScaledMatrix(_groupIndex, _sortOrder) > 0 And _modelResult.N > 1 Then
                    _rowValues2(4) = ListSamples.FormatNumberValue(Sqrt(Abs(_modelResult.Mat.ScaledMatrix(_groupIndex, _sortOrder) / (_modelResult.N - 1))), _modelResult.FmtMean)
                Else
                    _rowValues2(4) = -1.7E+308
                End If
                _rowValues2(5) = _modelResult.Mat.MinHold(_termNumber)
                _rowValues2(6) = _modelResult.Mat.MaxHold(_termNumber)
                Call AutoReportModule.AddModelRow(6, _modelResult.SkipChars, _rowValues2, _doubleFlag, _headerState)
                _headerWritten = _headerWritten + 1
            Next _termNumber
            AutoReportModule.ApplyKeepTogetherLayout(_headerState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
        End With
    End Sub


    ''' <summary>
    ''' The heading line is appended even when Nobs exceeds GlobalSettings.DefaultRowHeight and the
    ''' table itself is skipped.
    ''' </summary>
    Private Sub AppendSummaryTable()
        With _panel
            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1267921))
            If _modelResult.Nobs > GlobalSettings.DefaultRowHeight Then Exit Sub
            AutoReportModule.WriteSectionList(155, 115, _lineCount, _sections)
            ' Reserves four rows beyond the observation count, so 50 observations set ExtraRows to
            ' 54.
            GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + _modelResult.Nobs
            Call MatrixPrintHelpers.ResetPrintOptions(_matPrinter)
            With _matPrinter
                .Page = _headerState.Ptt
                .SectionTitle = _labels(115)
                .Dbl = _doubleFlag
                For _termNumber = 1 To 6
                    .ColFormat(_termNumber) = _modelResult.FmtBeta
                Next _termNumber
                .NumHeaders = 2
                ' -1 is the Visual Basic value of True, which turns on bold and underlined
                ' headers.
                .BoldHeaders = -1
                .UnderlineHeaders = -1
                .MatFormat = 1
                .NumRows = _modelResult.Nobs
                ' Subtracts NoInt from NAX1, so a model whose NoInt is 1 shows one column fewer.
                .NumColumns = _modelResult.NAX1 - _modelResult.Mdl.NoInt
                .MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
                Call ChartHelpers.PollForCancel()
                .MaxColumns = 5
                .LabelRuler = _rulers(9)
                .DataRuler = _rulers(9)
                .CornerText2 = StringTable.ReadString(525881)
            End With
            ReDim _rowHeaders(_modelResult.Nobs)
            For _termNumber = 1 To _modelResult.Nobs
                ' Row headers show the absolute value of each RowUsed entry, so a stored -12
                ' appears as 12.
                _rowHeaders(_termNumber) = Format(Abs(_modelResult.ArrayData.RowUsed(_termNumber)), "")
            Next
            ReDim _bottomLabels(_modelResult.NAX1)
            ReDim _footerLabels(_modelResult.NAX1)
            ' Label slots run from 1 to NAX in order, but slot k takes the labels of term
            ' Indices(k).
            For _alphaIndex = 1 To _modelResult.NAX
                _termNumber = _modelResult.Indices(_alphaIndex)
                _bottomLabels(_alphaIndex) = _modelResult.Mdl.XLab1(_termNumber)
                _footerLabels(_alphaIndex) = _modelResult.Mdl.XLab2(_termNumber)
            Next
            ' Slot NAX1 of the bottom labels gets a fixed string instead of a term label.
            _bottomLabels(_modelResult.NAX1) = StringTable.ReadString(341265)

            ' _matrixValues is passed as it stands, together with the printer settings, row
            ' headers and labels prepared above.
            AutoReportModule.FillMatrixTable(0, _matPrinter, _matrixValues, _rowHeaders, _footerLabels, _bottomLabels, _headerState, MatrixPrintHelpers.Defaults.Center)

        End With
    End Sub


End Class
End Namespace
