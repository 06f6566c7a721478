' Builds three tables for a regression report and sends each one to
' AutoReportModule.FillMatrixTable: observation values by regressor, the correlation matrix, and
' eigenvalues with each variable's percentage split across them. Each method follows the same
' order. It appends a note to the panel's notes box, registers a section, sets ExtraRows, resets
' the shared _matPrinter, sets its options and a tab ruler, then fills the table. Loop counters
' and the label arrays _columnLabels, _captions and _footerLines are class fields shared by all
' three methods, so each call overwrites what the previous one left there.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport

    ''' <summary>
    ''' Prints the observation matrix with one row per observation and one column per regressor, in
    ''' the order given by _results.Indices.
    ''' </summary>
    Private Sub BuildObservationTable()
        Dim R As Reporting2.RulerType
        Dim II As Integer
        Dim JJ As Integer
        With _panel
            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1267921))
        End With

        ' When this exit is taken, only the note line above has been written; no section or table
        ' follows.
        If _results.Nobs > GlobalSettings.DefaultRowHeight Then Exit Sub
        AutoReportModule.WriteSectionList(155, 115, _sectionCount, _sectionLists)
        ' Four rows are added on top of one per observation, so 20 observations give 24.
        GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + _results.Nobs
        ' Every printer option below is set after this reset.
        MatrixPrintHelpers.ResetPrintOptions(_matPrinter)
        _matPrinter.Page = _header.Ptt
        _matPrinter.SectionTitle = StringTable.ReadString(1267952)
        _matPrinter.Dbl = _sampleCount

        For _currentIndex = 1 To 6
            _matPrinter.ColFormat(_currentIndex) = _results.Fmt(2)
        Next
        _matPrinter.NumHeaders = 2
        _matPrinter.BoldHeaders = True
        _matPrinter.SkipBlankLineAfterTitle = False
        _matPrinter.UnderlineHeaders = True
        _matPrinter.MatFormat = 1
        _matPrinter.NumRows = _results.Nobs
        ' Printed columns drop Mdl.NoInt from NAX1, so NAX1 = 4 with NoInt = 1 gives 3, while B
        ' below is still filled with all NAX1 columns.
        _matPrinter.NumColumns = _results.NAX1 - _results.Mdl.NoInt
        _matPrinter.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
        ChartHelpers.PollForCancel()
        _matPrinter.MaxColumns = 5
        AutoReportModule.SetTabs(R, 7, 0.5, 1.75, 3, 4.25, 5.5, 6.75, 7, 0, 1, 1, 1, 1, 1, 1)
        _matPrinter.LabelRuler = R
        _matPrinter.DataRuler = R
        _matPrinter.CornerText2 = StringTable.ReadString(525881)
        ReDim _footerLines(_results.Nobs)
        For _currentIndex = 1 To _results.Nobs
            ' Math.Abs drops the sign of RowUsed, so -12 and 12 both label their row as 12.
            _footerLines(_currentIndex) = Format(Math.Abs(_results.ArrayData.RowUsed(_currentIndex)), "")
        Next
        ReDim _columnLabels(_results.NAX1)
        ReDim _captions(_results.NAX1)

        ' Labels are filled for the first NAX columns only; slot NAX1 gets the fixed string just
        ' after the loop.
        For _rowIndex = 1 To _results.NAX
            _currentIndex = _results.Indices(_rowIndex)
            _columnLabels(_rowIndex) = _results.Mdl.XLab1(_currentIndex)
            _captions(_rowIndex) = _results.Mdl.XLab2(_currentIndex)
        Next _rowIndex
        _columnLabels(_results.NAX1) = StringTable.ReadString(341265)
        Dim B(,) As Double
        ReDim B(_results.Nobs, _results.NAX1)
        For JJ = 1 To _results.Nobs
            For II = 1 To _results.NAX1
                ' Column II of B takes the _matrixData column named by Indices(II), so data and
                ' labels stay in the same order; Indices needs entries up to NAX1.
                B(JJ, II) = _matrixData(JJ, _results.Indices(II))
            Next
        Next
        AutoReportModule.FillMatrixTable(0, _matPrinter, B, _footerLines, _captions, _columnLabels, _header, MatrixPrintHelpers.Defaults.Center)
    End Sub

    ''' <summary>
    ''' Prints the MC by MC correlation matrix _results.Mat.Corr, labelled directly from Mdl.XLab,
    ''' XLab2 and XLab1 without reordering through Indices.
    ''' </summary>
    Private Sub BuildMatrixTable()
        Dim R As Reporting2.RulerType
        With _panel
            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(611462))
        End With

        AutoReportModule.WriteSectionList(156, 12, _sectionCount, _sectionLists)
        GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + _results.MC
        MatrixPrintHelpers.ResetPrintOptions(_matPrinter)
        _matPrinter.Page = _header.Ptt
        _matPrinter.SectionTitle = StringTable.ReadString(607088)
        _matPrinter.SkipBlankLineAfterTitle = False
        _matPrinter.Dbl = _sampleCount
        _matPrinter.MaxColumns = 4
        ' The loop bound is MaxColumns, so this loop must come after MaxColumns is set to 4.
        For _currentIndex = 1 To _matPrinter.MaxColumns
            _matPrinter.ColFormat(_currentIndex) = _results.Fmt(2)
        Next
        _matPrinter.NumHeaders = 2
        _matPrinter.BoldHeaders = True
        _matPrinter.UnderlineHeaders = True
        _matPrinter.BoldRowLabels = True
        _matPrinter.MatFormat = 0
        _matPrinter.NumRows = _results.MC
        _matPrinter.NumColumns = _results.MC
        _matPrinter.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
        AutoReportModule.SetTabs(R, 7, 0.5, 3, 4.25, 5.5, 6.75, 7, 7.5, 0, 1, 1, 1, 1, 1, 1)
        _matPrinter.LabelRuler = R
        _matPrinter.DataRuler = R
        AutoReportModule.FillMatrixTable(0, _matPrinter, _results.Mat.Corr, _results.Mdl.XLab, _results.Mdl.XLab2, _results.Mdl.XLab1, _header, MatrixPrintHelpers.Defaults.Center)
    End Sub

    ''' <summary>
    ''' Prints, for each eigenvalue, the eigenvalue itself followed by the percentage of each
    ''' variable's total that falls on that eigenvalue.
    ''' </summary>
    Private Sub FillMatrixTable()
        Dim R As Reporting2.RulerType
        With _panel
            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(610757))
        End With
        GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + _results.NAX1
        MatrixPrintHelpers.ResetPrintOptions(_matPrinter)
        ' Mode 1 uses the NAX correlation eigenvalues CorrEv and vectors CorrEvC; any other mode
        ' uses the NAX1 cross-product eigenvalues and eigenvectors.
        If _analysisMode = 1 Then
            _matrixSize = _results.NAX
            _matPrinter.SectionTitle = StringTable.ReadString(887709)
            AutoReportModule.WriteSectionList(158, 79, _sectionCount, _sectionLists)
        Else
            _matPrinter.SectionTitle = StringTable.ReadString(889392)
            _matrixSize = _results.NAX1
            AutoReportModule.WriteSectionList(159, 157, _sectionCount, _sectionLists)
        End If
        _matPrinter.Page = _header.Ptt
        _matPrinter.Dbl = _sampleCount
        _matPrinter.FixedColumn = 1
        _matPrinter.FixedColumnLabel2 = StringTable.ReadString(830955)
        ' Fmt(3) formats the eigenvalue column and Fmt(4) formats the percentage columns.
        _matPrinter.FixedColumnFormat = _results.Fmt(3)
        _matPrinter.NumRows = _matrixSize
        _matPrinter.NumColumns = _matrixSize
        _matPrinter.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
        _matPrinter.MaxColumns = 3
        _matPrinter.ColFormat(1) = _results.Fmt(4)
        _matPrinter.ColFormat(2) = _results.Fmt(4)
        _matPrinter.ColFormat(3) = _results.Fmt(4)
        _matPrinter.ColFormat(4) = _results.Fmt(4)
        _matPrinter.ColFormat(5) = _results.Fmt(4)
        _matPrinter.NumHeaders = 2
        _matPrinter.BoldHeaders = True
        _matPrinter.UnderlineHeaders = True
        _matPrinter.MatFormat = 1
        AutoReportModule.SetTabs(R, 7, 0.5, 2, 3.25, 4.5, 5.75, 7, 7.5, 0, 1, 1, 1, 1, 1, 1)
        _matPrinter.LabelRuler = R
        _matPrinter.DataRuler = R
        _matPrinter.CornerText2 = StringTable.ReadString(834490)
        ReDim _captions(_matrixSize)
        ReDim _columnLabels(_matrixSize)
        ReDim _footerLines(_matrixSize)

        ' Column 1 holds the eigenvalue and variable k goes in column k + FixedColumn. So
        ' FixedColumn must be 1 before the loop, and the array needs _matrixSize + 1 columns.
        ReDim _jacobian(_matrixSize, _matrixSize + 1)

        ' Labels are looked up through Indices, while eigenvalues and eigenvector entries are read
        ' by _rank directly.
        For _rank = 1 To _matrixSize
            _groupId = _results.Indices(_rank)
            ' This only matches when _matrixSize is NAX1, so outside mode 1. That last row gets
            ' the fixed label and keeps an empty column label.
            If _rank = _results.NAX1 Then
                _footerLines(_rank) = StringTable.ReadString(341265)
            Else
                _footerLines(_rank) = _results.Mdl.XLab1(_groupId)
                _columnLabels(_rank) = _results.Mdl.XLab2(_groupId)
            End If
            ' Row captions are the plain numbers 1, 2, 3 and so on.
            _captions(_rank) = Format(_rank, "")
            If _analysisMode = 1 Then
                _jacobian(_rank, 1) = _results.Mat.CorrEv(_rank)
            Else
                _jacobian(_rank, 1) = _results.Mat.CrossProductEigenvalues(_rank)
            End If

            ' The total for variable _rank adds, for each positive eigenvalue, its squared
            ' eigenvector entry divided by that eigenvalue; zero and negative eigenvalues are
            ' skipped.
            _maxRange = 0
            For _columnIndex = 1 To _matrixSize
                If _analysisMode = 1 Then
                    If _results.Mat.CorrEv(_columnIndex) > 0 Then
                        _maxRange = _maxRange + Math.Pow(_results.Mat.CorrEvC(_rank, _columnIndex), 2) / _results.Mat.CorrEv(_columnIndex)
                    End If
                Else
                    If _results.Mat.CrossProductEigenvalues(_columnIndex) > 0 Then
                        _maxRange = _maxRange + Math.Pow(_results.Mat.CrossProductEigenvectors(_rank, _columnIndex), 2) / _results.Mat.CrossProductEigenvalues(_columnIndex)
                    End If
                End If
            Next _columnIndex
            ' Each share is one term of that total as a percentage, so a column sums to 100. For
            ' example, eigenvalues 2 and 0.5 with entries 0.6 and 0.8 give terms 0.18 and 1.28, a
            ' total of 1.46, and shares of about 12.3 and 87.7. Cells for non-positive eigenvalues
            ' keep the zero left by ReDim.
            For _columnIndex = 1 To _matrixSize
                If _maxRange > 0 Then
                    If _analysisMode = 1 Then
                        If _results.Mat.CorrEv(_columnIndex) > 0 Then
                            _jacobian(_columnIndex, _rank + _matPrinter.FixedColumn) = Math.Pow(_results.Mat.CorrEvC(_rank, _columnIndex), 2) / _results.Mat.CorrEv(_columnIndex) / _maxRange * 100.0
                        End If
                    Else
                        If _results.Mat.CrossProductEigenvalues(_columnIndex) > 0 Then
                            _jacobian(_columnIndex, _rank + _matPrinter.FixedColumn) = Math.Pow(_results.Mat.CrossProductEigenvectors(_rank, _columnIndex), 2) / _results.Mat.CrossProductEigenvalues(_columnIndex) / _maxRange * 100.0
                        End If
                    End If
                Else
                    ' A zero total, which happens when no positive eigenvalue has a nonzero entry,
                    ' fills the whole column with zeros instead of dividing by zero.
                    _jacobian(_columnIndex, _rank + _matPrinter.FixedColumn) = 0
                End If
            Next _columnIndex
        Next _rank
        ' The row numbers go in the second argument and the XLab1 labels in the fourth, the same
        ' slots that receive row labels and XLab1 labels in BuildObservationTable.
        AutoReportModule.FillMatrixTable(0, _matPrinter, _jacobian, _captions, _columnLabels, _footerLines, _header, MatrixPrintHelpers.Defaults.Center)

        ' The contents are emptied after printing, but the arrays keep their length.
        Array.Clear(_columnLabels, 0, _columnLabels.Length)
        Array.Clear(_captions, 0, _captions.Length)
        Array.Clear(_footerLines, 0, _footerLines.Length)

    End Sub

End Class
End Namespace
