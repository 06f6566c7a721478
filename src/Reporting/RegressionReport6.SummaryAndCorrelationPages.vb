' Builds three matrix tables of a regression report: a per-observation summary grid, the
' correlation matrix, and an eigenvalue table with a percentage breakdown. Each builder works in
' the same order: add a note, register a section, set the sheet's extra rows, reset and configure
' the shared _matPrint, fill label arrays, then pass everything to
' AutoReportModule.FillMatrixTable. The builders share the class fields _matPrint, _rowIndex and
' the arrays _headerLines, _captionLines and _footerLines. Each builder reallocates or overwrites
' those arrays before use. ResetPrintOptions runs before each configuration because one _matPrint
' serves every table.
Namespace Reporting
Friend NotInheritable Partial Class RegressionReport6

#Region " Variables "
#End Region

   ''' <summary>
   ''' Prints _gridValues with one row per observation and one column per model term. When Nobs
   ''' exceeds GlobalSettings.DefaultRowHeight, only the note is written, and no section or table
   ''' follows.
   ''' </summary>
   Private Sub BuildSummaryPage()
      Dim SCM As Reporting2.RulerType
      StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1267921))
      If _model.Nobs > GlobalSettings.DefaultRowHeight Then
         Exit Sub
      End If
      Call AutoReportModule.WriteSectionList(155, 115, _sectionCount, _sections)
      ' The extra row count is the printed row count plus four, and it tracks NumRows set below.
      GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + _model.Nobs
      Call MatrixPrintHelpers.ResetPrintOptions(_matPrint)

      With _matPrint
         .Page = _reportWriter.Ptt
         .SectionTitle = StringTable.ReadString(1267952)
         .Dbl = ZeroPad
         For _rowIndex = 1 To 6
            .ColFormat(_rowIndex) = _model.Fmt(1)
         Next _rowIndex
         .NumHeaders = 2
         .BoldHeaders = True
         .UnderlineHeaders = True
         .MatFormat = 1
         .NumRows = _model.Nobs
         ' The column count is NAX1 minus NoInt, while the label arrays below hold NAX1 slots. For
         ' example, NAX1 = 4 and NoInt = 1 prints 3 columns.
         .NumColumns = _model.NAX1 - _model.Mdl.NoInt
         .MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
         Call ChartHelpers.PollForCancel()
         .MaxColumns = 5
         ' The arguments read as a count of seven, then seven rising positions, then seven flags.
         ' The same ruler serves both labels and data.
         Call AutoReportModule.SetTabs(SCM, 7, 0.5, 1.75, 3.0, 4.25, 5.5, 6.75, 7.0, 0, 1, 1, 1, 1, 1, 1)
         .LabelRuler = SCM
         .DataRuler = SCM
         .CornerText2 = StringTable.ReadString(525881)
      End With

      ReDim _headerLines(_model.Nobs)
      For _rowIndex = 1 To _model.Nobs
         ' Row labels are the absolute values of RowUsed, so a negative entry prints without its
         ' sign.
         _headerLines(_rowIndex) = Format(Math.Abs(_model.ArrayData.RowUsed(_rowIndex)), "")
      Next _rowIndex

      ReDim _footerLines(_model.NAX1)
      ReDim _captionLines(_model.NAX1)
      ' Indices maps each display position to a term index into XLab1 and XLab2. Slots past NAX
      ' stay empty, except the last footer slot, which gets a fixed string.
      For _blockIndex = 1 To _model.NAX
         _rowIndex = _model.Indices(_blockIndex)
         _footerLines(_blockIndex) = _model.Mdl.XLab1(_rowIndex)
         _captionLines(_blockIndex) = _model.Mdl.XLab2(_rowIndex)
      Next _blockIndex
      _footerLines(_model.NAX1) = StringTable.ReadString(341265)

      ' The label arrays go in the slot order used by every page here: per-row texts first, then
      ' the second and first label lines per column.
      Call AutoReportModule.FillMatrixTable(0, _matPrint, _gridValues, _headerLines, _captionLines, _footerLines, _reportWriter, MatrixPrintHelpers.Defaults.Center)
   End Sub

   ''' <summary>
   ''' Prints the square MC by MC matrix straight from _model.Mat.Corr. XLab labels the rows, and
   ''' XLab2 and XLab1 label the columns, so no label arrays are built.
   ''' </summary>
   Private Sub BuildCorrelationPage()
      Dim SCM As Reporting2.RulerType
      StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(611462))
      Call AutoReportModule.WriteSectionList(156, 12, _sectionCount, _sections)
      GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + _model.MC
      Call MatrixPrintHelpers.ResetPrintOptions(_matPrint)

      With _matPrint
         .Page = _reportWriter.Ptt
         .SectionTitle = StringTable.ReadString(607088)
         .SkipBlankLineAfterTitle = False
         .Dbl = ZeroPad
         .MaxColumns = 4
         For _rowIndex = 1 To .MaxColumns
            .ColFormat(_rowIndex) = _model.Fmt(2)
         Next _rowIndex
         .NumHeaders = 2
         .BoldHeaders = True
         .UnderlineHeaders = True
         .BoldRowLabels = True
         .MatFormat = 0
         .NumRows = _model.MC
         .NumColumns = _model.MC
         .MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
         Call AutoReportModule.SetTabs(SCM, 7, 0.5, 3.0, 4.25, 5.5, 6.75, 7.0, 7.5, 0, 1, 1, 1, 1, 1, 1)
         .LabelRuler = SCM
         .DataRuler = SCM
      End With

      Call AutoReportModule.FillMatrixTable(0, _matPrint, _model.Mat.Corr, _model.Mdl.XLab, _model.Mdl.XLab2, _model.Mdl.XLab1, _reportWriter, MatrixPrintHelpers.Defaults.Center)

   End Sub

   ''' <summary>
   ''' The first column holds eigenvalues, and each further column gives, for one eigenvector row,
   ''' the percentage each eigenvalue contributes. _reportMode 1 uses the correlation eigen system
   ''' over NAX terms. Any other mode uses the cross-product eigen system over NAX1 terms.
   ''' </summary>
   Private Sub BuildEigenTable()
      Dim SCM As Reporting2.RulerType
      StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(610757))
      GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + _model.NAX1
      Call MatrixPrintHelpers.ResetPrintOptions(_matPrint)

      With _matPrint
         If _reportMode = 1 Then
            _lastRow = _model.NAX
            .SectionTitle = StringTable.ReadString(887709)
            Call AutoReportModule.WriteSectionList(158, 79, _sectionCount, _sections)
         Else
            .SectionTitle = StringTable.ReadString(889392)
            _lastRow = _model.NAX1
            Call AutoReportModule.WriteSectionList(159, 157, _sectionCount, _sections)
         End If

         .Page = _reportWriter.Ptt
         .Dbl = ZeroPad
         .FixedColumn = 1
         .FixedColumnLabel2 = StringTable.ReadString(830955)
         .FixedColumnFormat = _model.Fmt(3)
         .NumRows = _lastRow
         .NumColumns = _lastRow
         .MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
         .MaxColumns = 3
         .ColFormat(1) = _model.Fmt(4)
         .ColFormat(2) = _model.Fmt(4)
         .ColFormat(3) = _model.Fmt(4)
         .ColFormat(4) = _model.Fmt(4)
         .ColFormat(5) = _model.Fmt(4)
         .NumHeaders = 2
         .BoldHeaders = True
         .UnderlineHeaders = True
         .MatFormat = 1
         Call AutoReportModule.SetTabs(SCM, 7, 0.5, 2.0, 3.25, 4.5, 5.75, 7.0, 7.5, 0, 1, 1, 1, 1, 1, 1)
         .LabelRuler = SCM
         .DataRuler = SCM
         .CornerText2 = StringTable.ReadString(834490)
         ReDim _captionLines(_lastRow)
         ReDim _footerLines(_lastRow)
         ReDim _headerLines(_lastRow)
         ' Column 0 is unused, column 1 holds the eigenvalue, and columns 2 to _lastRow + 1 hold
         ' percentages because FixedColumn is 1. ReDim starts every cell at zero.
         ReDim _covariance(_lastRow, _lastRow + 1)

         For _factorIndex = 1 To _lastRow
            _itemGroup = _model.Indices(_factorIndex)
            ' The NAX1 slot is reached only when _lastRow is NAX1. It gets a fixed heading, and
            ' its footer stays empty.
            If _factorIndex = _model.NAX1 Then
               _headerLines(_factorIndex) = StringTable.ReadString(341265)
            Else
               _headerLines(_factorIndex) = _model.Mdl.XLab1(_itemGroup)
               _footerLines(_factorIndex) = _model.Mdl.XLab2(_itemGroup)
            End If
            _captionLines(_factorIndex) = Format(_factorIndex, "")

            If _reportMode = 1 Then
               _covariance(_factorIndex, 1) = _model.Mat.CorrEv(_factorIndex)
            Else
               _covariance(_factorIndex, 1) = _model.Mat.CrossProductEigenvalues(_factorIndex)
            End If

            ' Sums v(f, j)^2 / lambda(j) over every j with a positive eigenvalue, where f is
            ' _factorIndex. Non-positive eigenvalues are skipped so there is no division by zero
            ' or a negative.
            _azimuth = 0.0#
            For _currentRow = 1 To _lastRow
               If _reportMode = 1 Then
                  If _model.Mat.CorrEv(_currentRow) > 0.0# Then
                     _azimuth += _model.Mat.CorrEvC(_factorIndex, _currentRow) ^ 2 / _model.Mat.CorrEv(_currentRow)
                  End If
               Else
                  If _model.Mat.CrossProductEigenvalues(_currentRow) > 0.0# Then
                     _azimuth += _model.Mat.CrossProductEigenvectors(_factorIndex, _currentRow) ^ 2 / _model.Mat.CrossProductEigenvalues(_currentRow)
                  End If
               End If
            Next _currentRow

            ' Each term becomes its share of that sum times 100, so a filled column totals 100.
            ' Example: eigenvalues 2 and 0.5 with squared vector entries 0.5 and 0.5 give terms
            ' 0.25 and 1.0, a sum of 1.25, and percentages 20 and 80. Row f of the eigenvector
            ' array fills column f + 1.
            For _currentRow = 1 To _lastRow
               If _azimuth > 0.0# Then
                  If _reportMode = 1 Then
                     If _model.Mat.CorrEv(_currentRow) > 0.0# Then
                        _covariance(_currentRow, _factorIndex + .FixedColumn) = _model.Mat.CorrEvC(_factorIndex, _currentRow) ^ 2 / _model.Mat.CorrEv(_currentRow) / _azimuth * 100.0#
                     End If
                  Else
                     If _model.Mat.CrossProductEigenvalues(_currentRow) > 0.0# Then
                        _covariance(_currentRow, _factorIndex + .FixedColumn) = _model.Mat.CrossProductEigenvectors(_factorIndex, _currentRow) ^ 2 / _model.Mat.CrossProductEigenvalues(_currentRow) / _azimuth * 100.0#
                     End If
                  End If
               Else
                  ' A zero sum leaves the whole column at zero. Cells for skipped eigenvalues also
                  ' keep the zero from the ReDim.
                  _covariance(_currentRow, _factorIndex + .FixedColumn) = 0.0#
               End If
            Next _currentRow
         Next _factorIndex

         Call AutoReportModule.FillMatrixTable(0, _matPrint, _covariance, _captionLines, _footerLines, _headerLines, _reportWriter, MatrixPrintHelpers.Defaults.Center)
         ' Empties the shared label arrays after printing, while their lengths stay at _lastRow +
         ' 1.
         Array.Clear(_footerLines, 0, _footerLines.Length)
         Array.Clear(_captionLines, 0, _captionLines.Length)
         Array.Clear(_headerLines, 0, _headerLines.Length)
      End With
   End Sub

End Class
End Namespace
