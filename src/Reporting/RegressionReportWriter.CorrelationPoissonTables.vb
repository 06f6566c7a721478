' Writes three matrix-style sections of a regression report: a correlation matrix, an eigenvalue
' table with variance-decomposition percentages, and a table of R-squared by model size. Each
' routine first appends a note string to the panel's notes box and registers its section through
' WriteSectionList. It then configures the shared _matPrinter or _headerState before handing the
' data to AutoReportModule. Every routine calls ResetPrintOptions, or sets up the header afresh,
' before setting fields, so printer settings left by one table do not carry into the next.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReportWriter

    ''' <summary>
    ''' Prints the MC by MC correlation matrix, using the same three label arrays for rows and
    ''' columns and the FmtCorr number format for every column.
    ''' </summary>
    Private Sub WriteCorrelationHeader()
        Dim COA1 As Integer
        Dim COL1 As Integer

        With _panel

            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1271037))

            '  Set column widths
            COA1 = 156
            COL1 = 12
            AutoReportModule.WriteSectionList(COA1, COL1, _lineCount, _sections)

            '  Initialize report
            GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + _modelResult.MC
            MatrixPrintHelpers.ResetPrintOptions(_matPrinter)
            _matPrinter.Page = _headerState.Ptt

            _matPrinter.SectionTitle = _labels(12)
            _matPrinter.Dbl = _doubleFlag

            _matPrinter.MaxColumns = 4
            ' The loop leaves _termNumber at MaxColumns + 1; WritePoissonTable reassigns it before
            ' reading it.
            For _termNumber = 1 To _matPrinter.MaxColumns
                _matPrinter.ColFormat(_termNumber) = _modelResult.FmtCorr
            Next _termNumber
            _matPrinter.NumHeaders = 2
            _matPrinter.BoldHeaders = True
            _matPrinter.UnderlineHeaders = True
            _matPrinter.BoldRowLabels = True
            _matPrinter.MatFormat = 0
            _matPrinter.NumRows = _modelResult.MC
            _matPrinter.NumColumns = _modelResult.MC
            _matPrinter.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
            _matPrinter.LabelRuler = _rulers(14)
            _matPrinter.DataRuler = _rulers(14)
            ' COL1 is reused here as the first argument to FillMatrixTable, which receives 0 in
            ' each call in this file.
            COL1 = 0
            Call AutoReportModule.FillMatrixTable(COL1, _matPrinter, _modelResult.Mat.Corr, _modelResult.Mdl.XLab, _modelResult.Mdl.XLab2, _modelResult.Mdl.XLab1, _headerState, MatrixPrintHelpers.Defaults.Center)
        End With
    End Sub
    ''' <summary>
    ''' Builds a table with one row per eigenvalue: column 1 holds the eigenvalue, and column k+1
    ''' holds the percent of variable k's variance attributed to that eigenvalue. _matrixKind 1
    ''' takes eigenvalues and eigenvectors from the correlation matrix over NAX terms; any other
    ''' value takes them from the cross-product matrix over NAX1 terms.
    ''' </summary>
    Private Sub BuildPrintTable()
        Dim COA1 As Integer
        Dim COL1 As Integer

        With _panel

            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(610757))

            '  Initialize the report
            GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + _modelResult.NAX1
            MatrixPrintHelpers.ResetPrintOptions(_matPrinter)

            '  Print section title
            If _matrixKind = 1 Then
                _endIndex = _modelResult.NAX
                _matPrinter.SectionTitle = _labels(79)
                COA1 = 158
                COL1 = 79
                ' Passes section values 158 and 79 here; the other branch passes 159 and 157.
                AutoReportModule.WriteSectionList(COA1, COL1, _lineCount, _sections)
            Else
                _matPrinter.SectionTitle = _labels(157)
                _endIndex = _modelResult.NAX1
                COL1 = 159
                COA1 = 157
                AutoReportModule.WriteSectionList(COL1, COA1, _lineCount, _sections)
            End If

            _matPrinter.Page = _headerState.Ptt
            _matPrinter.Dbl = _doubleFlag
            ' With one fixed column, data for variable k lands in matrix column k + 1, leaving
            ' column 1 for the eigenvalue.
            _matPrinter.FixedColumn = 1
            _matPrinter.FixedColumnLabel2 = StringTable.ReadString(830955)
            _matPrinter.FixedColumnFormat = _modelResult.FmtCorr
            _matPrinter.NumRows = _endIndex
            _matPrinter.NumColumns = _endIndex
            _matPrinter.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
            _matPrinter.MaxColumns = 3
            _matPrinter.ColFormat(1) = _modelResult.FmtCorr
            _matPrinter.ColFormat(2) = _modelResult.FmtCorr
            _matPrinter.ColFormat(3) = _modelResult.FmtCorr
            _matPrinter.ColFormat(4) = _modelResult.FmtCorr
            _matPrinter.ColFormat(5) = _modelResult.FmtCorr
            _matPrinter.NumHeaders = 2
            _matPrinter.BoldHeaders = True
            _matPrinter.UnderlineHeaders = True
            _matPrinter.MatFormat = 1
            _matPrinter.LabelRuler = _rulers(18)
            _matPrinter.DataRuler = _rulers(18)
            _matPrinter.CornerText2 = StringTable.ReadString(834490)


            '  Print row and column labels
            ReDim _footerLabels(_endIndex)
            ReDim _bottomLabels(_endIndex)
            ReDim _rowHeaders(_endIndex)
            ReDim _resultMatrix(_endIndex, _endIndex + 1)
            For _outerIndex = 1 To _endIndex
                _groupIndex = _modelResult.Indices(_outerIndex)
                ' The row at position NAX1 gets a fixed caption instead of a model label and no
                ' bottom label; in the correlation branch this happens only if NAX1 is no greater
                ' than NAX.
                If _outerIndex = _modelResult.NAX1 Then
                    _rowHeaders(_outerIndex) = StringTable.ReadString(341265)
                Else
                    _rowHeaders(_outerIndex) = _modelResult.Mdl.XLab1(_groupIndex)
                    _bottomLabels(_outerIndex) = _modelResult.Mdl.XLab2(_groupIndex)
                End If
                _footerLabels(_outerIndex) = Format(_outerIndex, "")

                '  Select the correct variance-covariance matrix
                If _matrixKind = 1 Then
                    ' The eigenvalue is stored in row _outerIndex, which is also the row index
                    ' used for component _innerIndex further down.
                    _resultMatrix(_outerIndex, 1) = _modelResult.Mat.CorrEv(_outerIndex)
                Else
                    _resultMatrix(_outerIndex, 1) = _modelResult.Mat.CrossProductEigenvalues(_outerIndex)
                End If
                '  Compute the percent of variance explained
                _decompositionTotal = 0.0#

                ' Sums v(k,j)^2 / λj over components with positive eigenvalues; zero or negative
                ' eigenvalues are skipped to avoid dividing by them.
                For _innerIndex = 1 To _endIndex
                    '  Select the correct eigenvector matrix
                    If _matrixKind = 1 Then
                        If _modelResult.Mat.CorrEv(_innerIndex) > 0.0# Then _decompositionTotal = _decompositionTotal + (_modelResult.Mat.CorrEvC(_outerIndex, _innerIndex)) ^ 2 / _modelResult.Mat.CorrEv(_innerIndex)
                    Else
                        If _modelResult.Mat.CrossProductEigenvalues(_innerIndex) > 0.0# Then _decompositionTotal = _decompositionTotal + (_modelResult.Mat.CrossProductEigenvectors(_outerIndex, _innerIndex)) ^ 2 / _modelResult.Mat.CrossProductEigenvalues(_innerIndex)
                    End If
                Next _innerIndex

                ' Each column gets the share of its own total as a percentage, so a column sums to
                ' 100. Example: v = (0.6, 0.8) and λ = (2, 0.5) give 0.18 and 1.28, a total of
                ' 1.46, and percents of about 12.33 and 87.67.
                For _innerIndex = 1 To _endIndex
                    '  Select the correct Eigenvalue vector
                    If _decompositionTotal > 0.0# Then
                        '  Select the correct eigenvector matrix
                        If _matrixKind = 1 Then
                            ' A cell for a non-positive eigenvalue is never written and keeps the
                            ' value it had after ReDim.
                            If _modelResult.Mat.CorrEv(_innerIndex) > 0.0# Then _resultMatrix(_innerIndex, _outerIndex + _matPrinter.FixedColumn) = ((_modelResult.Mat.CorrEvC(_outerIndex, _innerIndex)) ^ 2 / _modelResult.Mat.CorrEv(_innerIndex)) / _decompositionTotal * 100.0#
                        Else
                            If _modelResult.Mat.CrossProductEigenvalues(_innerIndex) > 0.0# Then _resultMatrix(_innerIndex, _outerIndex + _matPrinter.FixedColumn) = ((_modelResult.Mat.CrossProductEigenvectors(_outerIndex, _innerIndex)) ^ 2 / _modelResult.Mat.CrossProductEigenvalues(_innerIndex)) / _decompositionTotal * 100.0#
                        End If
                    Else
                        '  If the sum is zero return zeros
                        _resultMatrix(_innerIndex, _outerIndex + _matPrinter.FixedColumn) = 0.0#
                    End If
                Next _innerIndex
            Next _outerIndex
            COL1 = 0
            AutoReportModule.FillMatrixTable(COL1, _matPrinter, _resultMatrix, _footerLabels, _bottomLabels, _rowHeaders, _headerState, MatrixPrintHelpers.Defaults.Center)
            ' The label arrays are cleared once printing is done, so their old text does not reach
            ' the next use of these shared fields.
            Array.Clear(_bottomLabels, 0, _bottomLabels.Length)
            Array.Clear(_footerLabels, 0, _footerLabels.Length)
            Array.Clear(_rowHeaders, 0, _rowHeaders.Length)
        End With
    End Sub
    ''' <summary>
    ''' Lists each subset size from 1 to SSMaxVars with its term count, its X count, its R-squared
    ''' and the gain over the previous row.
    ''' </summary>
    Private Sub WritePoissonTable()
        Dim COA1 As Integer
        Dim COL1 As Integer

        With _panel

            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1267981))

            ' Starts the counter at 0 so the title and the two header lines are written only on
            ' the first pass; the cancel poll also runs only then.
            _headerWritten = 0
            COA1 = 211
            COL1 = 211
            AutoReportModule.WriteSectionList(COA1, COL1, _lineCount, _sections)
            ' Starting from 0 makes the first row's change equal to its own R-squared; for
            ' example, 0.40 then 0.55 gives changes of 0.40 and 0.15.
            _previousR2 = 0.0#

            For _termNumber = 1 To _modelResult.SSMaxVars
                If _headerWritten = 0 Then
                    ChartHelpers.PollForCancel()
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(889941), 0, _headerState)
                    AutoReportModule.ApplyRulerJustifications(_rulers(12), _headerState)
                    AutoReportModule.Invoke(StringTable.ReadString(834490), 0, StringTable.ReadString(834490), 0, StringTable.ReadString(653860), 0, StringTable.ReadString(653860), 0, _headerState)
                    AutoReportModule.Invoke(StringTable.ReadString(980053), 0, StringTable.ReadString(980064), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(259411), 0, _headerState)
                End If
                _headerWritten = _headerWritten + 1
                ' A fresh five-slot array is made for each row, and slots 1 to 4 are filled.
                ReDim _rowValues2(5)
                _rowValues2(1) = _modelResult.PS(_termNumber).NumTerms
                _rowValues2(2) = _modelResult.PS(_termNumber).NumXs
                _rowValues2(3) = ListSamples.FormatNumberValue(_modelResult.PS(_termNumber).R2, _modelResult.FmtCorr)

                ' This must be read before _previousR2 is overwritten on the next line; reversing
                ' the two lines would make every change 0.
                _r2Change = _modelResult.PS(_termNumber).R2 - _previousR2
                _previousR2 = _modelResult.PS(_termNumber).R2
                _rowValues2(4) = ListSamples.FormatNumberValue(_r2Change, _modelResult.FmtCorr)
                AutoReportModule.AppendValues(_rowValues2(1), 0, _rowValues2(2), 0, _rowValues2(3), _doubleFlag, _rowValues2(4), _doubleFlag, _headerState, "", 0)
            Next _termNumber

            ' Closes the block of rows with a keep-together layout, using left alignment and
            ' double precision.
            AutoReportModule.ApplyKeepTogetherLayout(_headerState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0#, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

        End With
    End Sub
End Class
End Namespace
